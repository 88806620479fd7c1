' Stand-in for the AjaxControlToolkit package, which no registry here serves. Only the members that the
' site and its markup use, doing their work on the server while the page renders; the one client script
' is the modal popup's OK and Cancel controls closing it in the browser.
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' What the three extenders share: the control they extend, found by ID beside the extender.
''' </summary>
Public MustInherit Class ExtenderControlBase
    Inherits Control

    Protected Const ShadowStyle As String = "4px 4px 6px #666"

    Public Property TargetControlID As String
    Public Property Enabled As Boolean = True

    Protected Function FindWebControl(ByVal ID As String) As WebControl
        Return CType(NamingContainer.FindControl(ID), WebControl)
    End Function

    ''' <summary>
    ''' Changes the extended control once the page's view state is saved, so that nothing an extender
    ''' does carries over to the next postback.
    ''' </summary>
    Protected MustOverride Sub Extend()

    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        MyBase.OnPreRender(e)
        If Enabled Then AddHandler Page.SaveStateComplete, Sub() Extend()
    End Sub
End Class

''' <summary>
''' After Show() (and no later Hide()) in a request, renders the control that PopupControlID names as a
''' modal box at X, Y over a backdrop; otherwise leaves it as the markup has it. The controls that
''' OkControlID and CancelControlID name close the popup in the browser without posting back; other
''' buttons in the popup post back as usual.
''' </summary>
Public Class ModalPopupExtender
    Inherits ExtenderControlBase

    Private Shown As Boolean

    Public Property PopupControlID As String
    Public Property OkControlID As String
    Public Property CancelControlID As String
    Public Property DropShadow As Boolean
    Public Property X As Integer
    Public Property Y As Integer

    Public Sub Show()
        Shown = True
    End Sub

    Public Sub Hide()
        Shown = False
    End Sub

    Protected Overrides Sub Extend()
        If Not Shown Then Exit Sub
        Dim Popup As WebControl = FindWebControl(PopupControlID)
        With Popup.Style
            .Item("display") = "block"
            .Item("position") = "fixed"
            .Item("left") = X & "px"
            .Item("top") = Y & "px"
            .Item("z-index") = "10001"
            If DropShadow Then .Item("box-shadow") = ShadowStyle
        End With
        Dim CloseScript As String = "document.getElementById('" & Popup.ClientID & "').style.display = document.getElementById('" &
            BackgroundID() & "').style.display = 'none'; return false;"
        For Each CloseID As String In {OkControlID, CancelControlID}
            Dim CloseControl As WebControl = If(String.IsNullOrEmpty(CloseID), Nothing, FindWebControl(CloseID))
            If CloseControl IsNot Nothing Then CloseControl.Attributes("onclick") = CloseScript
        Next
    End Sub

    Private Function BackgroundID() As String
        Return ClientID & "_backgroundElement"
    End Function

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        If Shown And Enabled Then
            writer.Write("<div id=""" & BackgroundID() & """ class=""modalBackground"" style=""position:fixed;left:0;top:0;width:100%;height:100%;background:#000;opacity:0.5;z-index:10000""></div>")
        End If
    End Sub
End Class

''' <summary>
''' Gives its target a drop shadow.
''' </summary>
Public Class DropShadowExtender
    Inherits ExtenderControlBase

    Protected Overrides Sub Extend()
        FindWebControl(TargetControlID).Style("box-shadow") = ShadowStyle
    End Sub
End Class

''' <summary>
''' Shows WatermarkText in its target text box while the box is empty.
''' </summary>
Public Class TextBoxWatermarkExtender
    Inherits ExtenderControlBase

    Public Property WatermarkText As String

    Protected Overrides Sub Extend()
        FindWebControl(TargetControlID).Attributes("placeholder") = WatermarkText
    End Sub
End Class
