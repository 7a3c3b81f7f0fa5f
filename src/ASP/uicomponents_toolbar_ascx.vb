Namespace ASP

    ' The toolbar: one link a button, opening in the frmReports frame.
    Public Class uicomponents_toolbar_ascx
        Inherits System.Web.UI.UserControl

        ''' <summary>
        ''' Autohide adds the AutoHide class to the outer div, giving class='ToolBar AutoHide', as
        ''' on the nurse's page in the tests.
        ''' </summary>
        Public Property Autohide As Boolean
        ''' <summary>
        ''' When False, each link is written with empty text, so only its id, href and title remain.
        ''' </summary>
        Public Property ShowCaption As Boolean

        ' Kept in view state, so the buttons survive postbacks.
        Public Property ToolButtonList As List(Of ToolBarButton)
            Get
                ' Nothing until a list is assigned, in which case Render writes only the empty
                ' div.
                Return ViewState("ToolButtonList")
            End Get
            Set(ByVal value As List(Of ToolBarButton))
                ViewState("ToolButtonList") = value
            End Set
        End Property

        ''' <summary>
        ''' Writes all the markup itself, and the control's ClientID becomes the div's id (ToolBar1
        ''' in the tests).
        ''' </summary>
        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.Write("<div id='" & ClientID & "' class='ToolBar" & IIf(Autohide, " AutoHide", "") & "'>")
            If ToolButtonList IsNot Nothing Then
                For Each button As ToolBarButton In ToolButtonList
                    ' Every button opens in the frmReports frame, and its title carries the
                    ' tooltip whatever ShowCaption is.
                    writer.Write("<a id='" & button.ButtonId & "' href='" & button.ButtonUrl & "' target='frmReports' title='" & button.ButtonTooltip & "'>" & IIf(ShowCaption, button.ButtonCaption, "") & "</a>")
                Next
            End If
            ' The closing tag is written even when there are no buttons.
            writer.Write("</div>")
        End Sub

    End Class

End Namespace
