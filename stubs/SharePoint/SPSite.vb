' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): the site collection and its webs.
Imports System.IO
Imports System.Xml.Linq

Namespace Microsoft.SharePoint

    ''' <summary>
    ''' A site collection: New SPSite("http://localhost") opens $SHAREPOINT_STORE/localhost and
    ''' throws FileNotFoundException when there is no such folder. Dispose is harmless.
    ''' </summary>
    Public Class SPSite
        Implements IDisposable

        Friend ReadOnly S As Store
        ''' <summary>scheme://host[:port] of the URL the site was opened with.</summary>
        Friend ReadOnly Authority As String
        Private _RootWeb As SPWeb

        Public Sub New(ByVal requestUrl As String)
            S = Store.Open(requestUrl)
            Authority = New Uri(requestUrl).GetLeftPart(UriPartial.Authority)
        End Sub

        ''' <summary>Does nothing: the site and everything taken from it stay usable.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>Every web of the site collection, the root web first.</summary>
        Public ReadOnly Property AllWebs As SPWebCollection
            Get
                Return New SPWebCollection(Me, Function() S.RootWeb().DescendantsAndSelf("Web"))
            End Get
        End Property

        Public ReadOnly Property RootWeb As SPWeb
            Get
                If _RootWeb Is Nothing Then _RootWeb = S.Locked(Function() New SPWeb(Me, S.RootWeb()))
                Return _RootWeb
            End Get
        End Property
    End Class

    ''' <summary>Webs, enumerated as a snapshot; found by ID or by name (the URL leaf).</summary>
    Public Class SPWebCollection
        Implements IEnumerable

        Private ReadOnly Site As SPSite
        Private ReadOnly Source As Func(Of IEnumerable(Of XElement))

        Friend Sub New(ByVal Site As SPSite, ByVal Source As Func(Of IEnumerable(Of XElement)))
            Me.Site = Site
            Me.Source = Source
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Site.S.Locked(Function() Source().Select(Function(e) New SPWeb(Site, e)).ToList()).GetEnumerator()
        End Function

        Default Public ReadOnly Property Item(ByVal id As Guid) As SPWeb
            Get
                Return Site.S.Locked(Function()
                    Dim W As XElement = Source().FirstOrDefault(Function(e) Store.A(e, "Id") = id.ToString("D"))
                    If W Is Nothing Then Throw New FileNotFoundException("There is no Web site with the ID " & id.ToString & " in this site collection.")
                    Return New SPWeb(Site, W)
                End Function)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As SPWeb
            Get
                Return Site.S.Locked(Function()
                    Dim W As XElement = Source().FirstOrDefault(Function(e) String.Equals(Store.A(e, "Name"), name, StringComparison.OrdinalIgnoreCase))
                    If W Is Nothing Then Throw New FileNotFoundException("There is no Web named """ & name & """.")
                    Return New SPWeb(Site, W)
                End Function)
            End Get
        End Property
    End Class

End Namespace
