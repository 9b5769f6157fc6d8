Partial Class cmpUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'cmpUserControl
        '
        Me.Name = "cmpUserControl"
        Me.Size = New System.Drawing.Size(584, 128)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))

    End Sub

End Class
