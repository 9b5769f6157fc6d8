Imports UserConfiguration

''' <summary>
''' Hosts the user licence list of 033 (search by login or by licence, add and edit).
''' </summary>
Public Class frmUserLicence

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ctlListUserLicences.Initialize()
    End Sub

End Class
