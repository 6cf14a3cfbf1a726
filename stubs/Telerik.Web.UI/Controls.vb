' Stand-in for the outside library Telerik.Web.UI, which no registry here serves: only the types and
' members that the page calls. Partial-page (AJAX) updates are not rebuilt: the page posts back whole.
Imports System.Collections.Specialized
Imports System.Web
Imports System.Web.UI.WebControls

Namespace Telerik.Web.UI

    ' Renders its code through the render method that the page sets on it.
    Public Class RadCodeBlock
        Inherits Control
    End Class

    Public Class RadScriptManager
        Inherits Control

        Public Property AsyncPostBackTimeout As Integer
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
        Public Property UpdatePanelRenderMode As UpdatePanelRenderMode
    End Class

    Public Class AjaxUpdatedControlsCollection
        Inherits List(Of AjaxUpdatedControl)
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New AjaxUpdatedControlsCollection
    End Class

    Public Class AjaxSettingsCollection
        Inherits List(Of AjaxSetting)
    End Class

    Public Class RadAjaxManager
        Inherits Control
        Implements IAttributeAccessor

        Private ReadOnly attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection

        Public Function GetAttribute(key As String) As String Implements IAttributeAccessor.GetAttribute
            Dim value As String = Nothing
            attributes.TryGetValue(key, value)
            Return value
        End Function

        Public Sub SetAttribute(key As String, value As String) Implements IAttributeAccessor.SetAttribute
            attributes(key) = value
        End Sub
    End Class

    ' Renders its children in a div with its width, class and attributes.
    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    Public Enum ListBoxSelectionMode
        [Single]
    End Enum

    Public Enum RadListBoxSort
        None
        Ascending
    End Enum

    Public Class RadListBoxItem
        Public Sub New(text As String, value As String)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Property Text As String
        Public Property Value As String
        Public Property ImageUrl As String
    End Class

    ' A list of items, each with its image and text, that takes one selection. The selected value
    ' stands in a hidden field whose id is the list's client id; a click on an item sets it and,
    ' with AutoPostBack, posts back. Items and selection are kept across postbacks.
    Public Class RadListBox
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Property Skin As String
        Public Property SelectionMode As ListBoxSelectionMode
        Public Property AutoPostBack As Boolean
        Public Property Sort As RadListBoxSort
        Public Property CausesValidation As Boolean
        Public Property SelectedValue As String
        Public ReadOnly Property Items As New List(Of RadListBoxItem)

        Protected Overrides Function SaveViewState() As Object
            Dim state As New List(Of String())
            For Each item As RadListBoxItem In Items
                state.Add({item.Text, item.Value, item.ImageUrl})
            Next
            Return New Pair(MyBase.SaveViewState(), state.ToArray())
        End Function

        Protected Overrides Sub LoadViewState(savedState As Object)
            Dim state As Pair = CType(savedState, Pair)
            MyBase.LoadViewState(state.First)
            Items.Clear()
            For Each fields As String() In CType(state.Second, String()())
                Items.Add(New RadListBoxItem(fields(0), fields(1)) With {.ImageUrl = fields(2)})
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            SelectedValue = postCollection(postDataKey)
            Return False
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            ' A selection that a new list no longer holds is dropped.
            If Not Items.Exists(Function(item) item.Value = SelectedValue) Then SelectedValue = Nothing
            Dim shown As List(Of RadListBoxItem) = Items.ToList()
            If Sort = RadListBoxSort.Ascending Then shown = shown.OrderBy(Function(item) item.Text, StringComparer.OrdinalIgnoreCase).ToList()
            Dim click As String = "document.getElementById('" & ClientID & "').value = this.getAttribute('data-value');"
            If AutoPostBack Then click &= Page.ClientScript.GetPostBackEventReference(Me, "")
            writer.Write("<div class=""RadListBox"" style=""overflow: auto; width: " & Width.ToString() & "; height: " & Height.ToString() & """>")
            writer.Write("<input type=""hidden"" id=""" & ClientID & """ name=""" & UniqueID & """ value=""" & HttpUtility.HtmlAttributeEncode(SelectedValue) & """ />")
            For Each item As RadListBoxItem In shown
                Dim selected As String = If(item.Value = SelectedValue, " style=""background: #c0d8f0;""", "")
                writer.Write("<div class=""rlbItem"" data-value=""" & HttpUtility.HtmlAttributeEncode(item.Value) & """ onclick=""" & click & """" & selected & ">")
                writer.Write("<img src=""" & ResolveClientUrl(item.ImageUrl) & """ alt="""" /> " & HttpUtility.HtmlEncode(item.Text) & "</div>")
            Next
            writer.Write("</div>")
        End Sub
    End Class

End Namespace
