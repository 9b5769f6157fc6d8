' Stand-in for MSDATASRC.DataSource, the OLE data-source interface that the MSChart wrapper's
' DataSource property is typed with (the designer only sets it to Nothing).
Namespace Global.MSDATASRC
    Public Interface DataSource
    End Interface
End Namespace
