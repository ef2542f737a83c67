''' <summary>The status line at the foot of the window that shows Download_User (CurPanel).</summary>
Public Class StatusPanel
    Inherits StatusStrip

    Private ReadOnly lblStatus As New ToolStripStatusLabel
    ''' <summary>
    ''' The label and the bar are the strip's only two items, in that order, label first.
    ''' </summary>
    Private ReadOnly pbStatus As New ToolStripProgressBar

    Public Sub New()
        ' The bar starts hidden; only setting ProgressbarShow to True shows it.
        pbStatus.Visible = False
        Items.Add(lblStatus)
        Items.Add(pbStatus)
    End Sub

    ''' <summary>
    ''' Reads and writes the label's text, so callers need no access to the item itself.
    ''' </summary>
    Public Property LabelText() As String
        Get
            Return lblStatus.Text
        End Get
        Set(ByVal value As String)
            lblStatus.Text = value
        End Set
    End Property

    Public Property ProgressbarShow() As Boolean
        Get
            Return pbStatus.Visible
        End Get
        Set(ByVal value As Boolean)
            pbStatus.Visible = value
        End Set
    End Property

End Class
