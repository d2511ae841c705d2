' Stands in for Telerik's ASP.NET AJAX controls (Telerik.Web.UI), which no registry here serves.
' Only the types and members that the clone permissions page uses, each built on the ASP.NET
' control that does the same work. Postbacks run as whole-page postbacks.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class RadScriptManager
    Inherits ScriptManager
End Class

Public Class RadCodeBlock
    Inherits PlaceHolder
End Class

Public Class RadAjaxPanel
    Inherits Panel
End Class

Public Class RadMultiPage
    Inherits Panel
End Class

Public Class RadPageView
    Inherits Panel
End Class

<ParseChildren(True)>
Public Class RadAjaxManager
    Inherits Control

    ''' <summary>
    ''' Stored but read by nothing, unlike Telerik's manager, which applies it as the timeout of its
    ''' AJAX requests.
    ''' </summary>
    Public Property AsyncPostBackTimeout As Integer
    Public ReadOnly Property AjaxSettings As New List(Of AjaxSetting)
End Class

<ParseChildren(True)>
Public Class AjaxSetting
    Public Property AjaxControlID As String
    Public ReadOnly Property UpdatedControls As New List(Of AjaxUpdatedControl)
End Class

Public Class AjaxUpdatedControl
    Public Property ControlID As String
    Public Property UpdatePanelRenderMode As String
End Class

<ParseChildren(True)>
Public Class RadTabStrip
    Inherits WebControl

    Public ReadOnly Property Tabs As New List(Of RadTab)

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
    End Sub

    ''' <summary>
    ''' Writes each tab's text as a plain span. Unlike Telerik's strip, these tabs cannot be clicked
    ''' and switch no page view.
    ''' </summary>
    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For Each tab As RadTab In Tabs
            writer.RenderBeginTag(HtmlTextWriterTag.Span)
            writer.WriteEncodedText(tab.Text)
            writer.RenderEndTag()
        Next
    End Sub
End Class

Public Class RadTab
    Public Property Text As String
End Class

Public Class RadComboBox
    Inherits DropDownList

    Public Shadows Event SelectedIndexChanged(sender As Object, e As RadComboBoxSelectedIndexChangedEventArgs)

    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs)
    End Sub
End Class

''' <summary>
''' Carries none of the Text, Value, OldText or OldValue that Telerik's event arguments hold.
''' </summary>
Public Class RadComboBoxSelectedIndexChangedEventArgs
    Inherits EventArgs
End Class

Public Class RadComboBoxItem
    Public Property Text As String
    Public Property Value As String

    Public Shared Widening Operator CType(item As RadComboBoxItem) As ListItem
        Return New ListItem(item.Text, item.Value)
    End Operator
End Class

Public Class RadListBox
    Inherits ListBox

    ' "Ascending" lists the items by their text.
    Public Property Sort As String

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        If Sort = "Ascending" Then
            Dim sorted As ListItem() = Items.Cast(Of ListItem)().OrderBy(Function(item) item.Text).ToArray()
            Items.Clear()
            Items.AddRange(sorted)
        End If
        ' The client object that $find returns: get_selectedItem() is null while nothing is chosen.
        ScriptManager.RegisterStartupScript(Me, GetType(RadListBox), ClientID,
            "(function(){var box=new Sys.Component();box.set_id('" & ClientID & "');box.get_selectedItem=function(){var list=$get(this.get_id());" &
            "return list.selectedIndex<0?null:list.options[list.selectedIndex];};Sys.Application.addComponent(box);})();", True)
    End Sub
End Class

Public Class RadListBoxItem
    Public Property Text As String
    Public Property Value As String
    Public Property ImageUrl As String

    Public Sub New(text As String, value As String)
        Me.Text = text
        Me.Value = value
    End Sub

    Public Shared Widening Operator CType(item As RadListBoxItem) As ListItem
        Dim listItem As New ListItem(item.Text, item.Value)
        If item.ImageUrl <> "" Then
            listItem.Attributes("style") = "padding-left:16px;background:url(" & VirtualPathUtility.ToAbsolute(item.ImageUrl) & ") no-repeat left center"
        End If
        Return listItem
    End Operator
End Class

Public Class RadTextBox
    Inherits TextBox

    ' Shown as the empty box's hint.
    Public Property EmptyMessage As String

    Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
        MyBase.AddAttributesToRender(writer)
        writer.AddAttribute("placeholder", EmptyMessage)
    End Sub
End Class

<ParseChildren(True)>
Public Class RadButton
    Inherits Button

    Public ReadOnly Property Icon As New RadButtonIcon

    Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
        CssClass = Icon.PrimaryIconCssClass
        MyBase.AddAttributesToRender(writer)
    End Sub
End Class

Public Class RadButtonIcon
    Public Property PrimaryIconCssClass As String
End Class
