Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>An UpdatePanel that takes the attributes its markup sets (as ASP.NET 4's own does, and Mono's does not)
    ''' and renders them on its element.</summary>
    Public Class AttributedUpdatePanel
        Inherits UpdatePanel
        Implements IAttributeAccessor

        Private ReadOnly _attributes As New Dictionary(Of String, String)

        Public Function GetAttribute(ByVal key As String) As String Implements IAttributeAccessor.GetAttribute
            Dim value As String = Nothing
            _attributes.TryGetValue(key, value)
            Return value
        End Function

        Public Sub SetAttribute(ByVal key As String, ByVal value As String) Implements IAttributeAccessor.SetAttribute
            _attributes(key) = value
        End Sub

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If Not ScriptManager.GetCurrent(Page).IsInAsyncPostBack Then
                For Each attribute As KeyValuePair(Of String, String) In _attributes
                    writer.AddAttribute(attribute.Key, attribute.Value)
                Next
            End If
            MyBase.Render(writer)
        End Sub

    End Class

End Namespace
