' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): list columns (Field elements of a List in the
' XML) and content types (ContentType elements, naming their columns with FieldRef).
Imports System.Collections.Specialized
Imports System.Xml
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    Public Class SPField
        Friend ReadOnly El As XElement

        Friend Sub New(ByVal El As XElement)
            Me.El = El
        End Sub

        ''' <summary>SPFieldChoice, SPFieldMultiChoice, SPFieldLookup or SPFieldUser by type, else SPField.</summary>
        Friend Shared Function Create(ByVal El As XElement) As SPField
            Select Case FieldTypeOf(El)
                Case SPFieldType.Choice
                    Return New SPFieldChoice(El)
                Case SPFieldType.MultiChoice
                    Return New SPFieldMultiChoice(El)
                Case SPFieldType.Lookup
                    Return New SPFieldLookup(El)
                Case SPFieldType.User
                    Return New SPFieldUser(El)
                Case Else
                    Return New SPField(El)
            End Select
        End Function

        ''' <summary>The Type attribute; a type the stand-in does not know counts as Text.</summary>
        Friend Shared Function FieldTypeOf(ByVal El As XElement) As SPFieldType
            Dim T As SPFieldType
            If [Enum].TryParse(Store.A(El, "Type"), True, T) Then Return T
            Return SPFieldType.Text
        End Function

        ''' <summary>The display name.</summary>
        Public ReadOnly Property Title As String
            Get
                Return If(Store.A(El, "DisplayName"), Store.A(El, "Name"))
            End Get
        End Property

        Public ReadOnly Property InternalName As String
            Get
                Return Store.A(El, "Name")
            End Get
        End Property

        Public ReadOnly Property Type As SPFieldType
            Get
                Return FieldTypeOf(El)
            End Get
        End Property
    End Class

    Public Class SPFieldMultiChoice
        Inherits SPField

        Friend Sub New(ByVal El As XElement)
            MyBase.New(El)
        End Sub

        ''' <summary>The Choice elements of the field.</summary>
        Public ReadOnly Property Choices As StringCollection
            Get
                Dim List As New StringCollection
                List.AddRange(El.Elements("Choice").Select(Function(e) e.Value).ToArray())
                Return List
            End Get
        End Property
    End Class

    Public Class SPFieldChoice
        Inherits SPFieldMultiChoice

        Friend Sub New(ByVal El As XElement)
            MyBase.New(El)
        End Sub
    End Class

    Public Class SPFieldLookup
        Inherits SPField

        Friend Sub New(ByVal El As XElement)
            MyBase.New(El)
        End Sub

        ''' <summary>
        ''' The looked-up list's ID as "{guid}". The List attribute holds an ID or, for a person
        ''' writing the XML, the title of a list in the same web.
        ''' </summary>
        Public ReadOnly Property LookupList As String
            Get
                Dim Value As String = If(Store.A(El, "List"), If(TypeOf Me Is SPFieldUser, "UserInfo", ""))
                Dim G As Guid
                If Not Guid.TryParse(Value, G) AndAlso El.Parent IsNot Nothing Then
                    Dim Web As XElement = Store.WebOf(El)
                    Dim Target As XElement = If(Web Is Nothing, Nothing, Store.Child(Web, "List", "Title", Value))
                    If Target IsNot Nothing Then G = New Guid(Store.A(Target, "Id"))
                End If
                Return If(G = Guid.Empty, Value, G.ToString("B"))
            End Get
        End Property

        ''' <summary>The internal name of the column shown from the looked-up list (ShowField, Title by default).</summary>
        Public ReadOnly Property LookupField As String
            Get
                Return If(Store.A(El, "ShowField"), "Title")
            End Get
        End Property
    End Class

    Public Class SPFieldUser
        Inherits SPFieldLookup

        Friend Sub New(ByVal El As XElement)
            MyBase.New(El)
        End Sub
    End Class

    ''' <summary>The columns of a list, or those a content type names; a snapshot when enumerated.</summary>
    Public Class SPFieldCollection
        Implements IEnumerable

        Private ReadOnly S As Store
        Private ReadOnly List As XElement
        Private ReadOnly ContentType As XElement

        Friend Sub New(ByVal S As Store, ByVal List As XElement, ByVal ContentType As XElement)
            Me.S = S
            Me.List = List
            Me.ContentType = ContentType
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return S.Locked(Function()
                If ContentType Is Nothing Then Return List.Elements("Field").Select(Function(e) SPField.Create(e)).ToList()
                Return (From R In ContentType.Elements("FieldRef")
                        Let F = List.Elements("Field").FirstOrDefault(Function(e) Store.A(e, "Name") = Store.A(R, "Name"))
                        Where F IsNot Nothing
                        Select SPField.Create(F)).ToList()
            End Function).GetEnumerator()
        End Function

        ''' <summary>True if the list has a column with that internal or display name.</summary>
        Public Function ContainsField(ByVal strName As String) As Boolean
            Return S.Locked(Function() List.Elements("Field").Any(Function(e) Store.A(e, "Name") = strName Or Store.A(e, "DisplayName") = strName))
        End Function

        ''' <summary>
        ''' Adds a column to the list and to each of its content types; returns the internal name,
        ''' the display name made XML-safe as SharePoint does ("Original Path" → "Original_x0020_Path").
        ''' </summary>
        Public Function Add(ByVal strDisplayName As String, ByVal type As SPFieldType, ByVal bRequired As Boolean) As String
            Return S.Locked(Function()
                If ContainsField(strDisplayName) Then Throw New ArgumentException("A duplicate field name """ & strDisplayName & """ was found.")
                Dim Internal As String = XmlConvert.EncodeLocalName(strDisplayName)
                Dim Taken As Func(Of String, Boolean) = Function(n) List.Elements("Field").Any(Function(e) Store.A(e, "Name") = n) Or Store.ReservedNames.Contains(n)
                Dim Number As Integer = 0
                While Taken(If(Number = 0, Internal, Internal & Number))
                    Number += 1
                End While
                If Number > 0 Then Internal &= Number
                Dim Field As New XElement("Field", New XAttribute("Name", Internal), New XAttribute("DisplayName", strDisplayName), New XAttribute("Type", type.ToString))
                If bRequired Then Field.SetAttributeValue("Required", "True")
                Dim Last As XElement = List.Elements("Field").LastOrDefault()
                If Last Is Nothing Then List.AddFirst(Field) Else Last.AddAfterSelf(Field)
                For Each CT As XElement In List.Elements("ContentType")
                    CT.Add(New XElement("FieldRef", New XAttribute("Name", Internal)))
                Next
                S.Save()
                Return Internal
            End Function)
        End Function
    End Class

    Public Class SPContentType
        Private ReadOnly _ParentWeb As SPWeb
        Private ReadOnly S As Store
        Private ReadOnly El As XElement

        Friend Sub New(ByVal ParentWeb As SPWeb, ByVal S As Store, ByVal El As XElement)
            _ParentWeb = ParentWeb
            Me.S = S
            Me.El = El
        End Sub

        ''' <summary>The Id attribute (the name when a person left it out).</summary>
        Friend Shared Function IdOf(ByVal El As XElement) As String
            If El Is Nothing Then Return Nothing
            Return If(Store.A(El, "Id"), Store.A(El, "Name"))
        End Function

        Public ReadOnly Property Name As String
            Get
                Return Store.A(El, "Name")
            End Get
        End Property

        ''' <summary>DocumentLibraryForm for file content types, ListForm for folder ones.</summary>
        Public ReadOnly Property DisplayFormTemplateName As String
            Get
                Return Store.A(El, "DisplayFormTemplateName")
            End Get
        End Property

        Public ReadOnly Property Hidden As Boolean
            Get
                Return Store.Flag(El, "Hidden")
            End Get
        End Property

        Public ReadOnly Property Id As SPContentTypeId
            Get
                Return New SPContentTypeId(IdOf(El))
            End Get
        End Property

        Public ReadOnly Property Fields As SPFieldCollection
            Get
                Return New SPFieldCollection(S, El.Parent, El)
            End Get
        End Property

        Public ReadOnly Property ParentWeb As SPWeb
            Get
                Return _ParentWeb
            End Get
        End Property
    End Class

    Public Structure SPContentTypeId
        Friend ReadOnly Value As String

        Friend Sub New(ByVal Value As String)
            Me.Value = Value
        End Sub
    End Structure

    ''' <summary>The content types of a library (or the defaults of a web), a snapshot when enumerated.</summary>
    Public Class SPContentTypeCollection
        Implements IEnumerable

        Private ReadOnly Web As SPWeb
        Private ReadOnly List As XElement

        Friend Sub New(ByVal Web As SPWeb, ByVal List As XElement)
            Me.Web = Web
            Me.List = List
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Web.R.S.Locked(Function() List.Elements("ContentType").Select(Function(e) New SPContentType(Web, Web.R.S, e)).ToList()).GetEnumerator()
        End Function

        ''' <summary>The content type with that name, or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As SPContentType
            Get
                Return Web.R.S.Locked(Function()
                    Dim CT As XElement = List.Elements("ContentType").FirstOrDefault(Function(e) Store.A(e, "Name") = name)
                    Return If(CT Is Nothing, Nothing, New SPContentType(Web, Web.R.S, CT))
                End Function)
            End Get
        End Property
    End Class

End Namespace
