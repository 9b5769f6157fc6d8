Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Chart.Constants
Imports MSDataSrc
Imports MSComDlg
Imports SHDocVw
Imports MyToolTip
Partial Public Class frmChart
    Inherits System.Windows.Forms.Form
#Region " Global Declarations "


    '*****************************************************************************
    ' New Menu for the Charts   
    '*****************************************************************************

    '*****************************************************************************
    ' To handle values selected lable in the Buttom of Chart
    '*****************************************************************************
    '*****************************************************************************
    ' New Indicator Panel
    '*****************************************************************************
    ''' <summary>
    ''' This control is Public, unlike the Friend controls around it, so code outside this assembly
    ''' can reach it. Narrowing its access would break such callers.
    ''' </summary>
    Public WithEvents cboIndicators As GUI.cmpCombobox


#End Region
 

    
End Class
