' Declares the shared contracts and small data types used by the order-entry forms: named enums, a
' structure describing a call on a form, an interface for reading named values from a form, and
' the contract for buy and sell controls.
Imports GUI
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Friend Enum FontParameters
    FontFamilyName
    FontSize
    FontStyle
End Enum

Public Structure FuncInfo
    Dim ClassObject As IBaseForm
    Dim ClassName As String
    Dim FormNameForInvoke As String
    Dim FunctionName As String
    Dim ParameterNames As String()
    Dim ParameterValues As Object()
    Dim ParameterTypes As Integer()
End Structure
Friend Enum ParameterType
    Programmable
    DirectValue
End Enum
Friend Enum Parameter
    FormulaName
    BackOfficeId
    size
End Enum
Public Interface IBaseForm
    Function GetValue(ByVal pstrName As String) As Object
End Interface

''' <summary>
''' Each tracked change comes as a pair: an event that carries the sending control by reference plus
''' the new text, and a Receive method that takes the same text.
''' </summary>
Public Interface IBuySellControl

    Enum ControlType
        CashControl = 1
        FuturesControl = 2

    End Enum

    Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String)
    Sub ReceiveQuantityChange(ByVal pstrQuantity As String)
    Event BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrBackOfficeId As String)
    Event QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrQuantity As String)

End Interface
