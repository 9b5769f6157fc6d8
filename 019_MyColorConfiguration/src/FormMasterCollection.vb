''' <summary>
''' The screens of the FormMaster table keyed by Name, as GetFormMasters fills it and ColorController
''' and the colour settings screen read it (ContainsKey, Item(name), Values).
''' </summary>
Public Class FormMasterCollection
    Inherits Hashtable
End Class
