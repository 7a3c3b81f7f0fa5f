Namespace Common

    ' One button of the toolbar; kept in view state, so serializable.
    <Serializable()>
    Public Class ToolBarButton
        Public Property ButtonCaption As String
        Public Property ButtonUrl As String
        Public Property ButtonId As String
        Public Property ButtonTooltip As String
    End Class

End Namespace
