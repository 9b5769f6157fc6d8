Imports System.Net.Sockets
Imports System.Windows.Forms
Imports SocketConnection.SocketManager
Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


End Class
