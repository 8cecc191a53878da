' Ordered ClassDiapo collection adding nothing to the base Collection's behaviour.
Imports System.Collections.ObjectModel

Public Class ColDiapos : Inherits Collection(Of ClassDiapo)

End Class
