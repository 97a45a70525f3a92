''' <summary>
''' Exposes one shared Excel interop Global instance, created when the module is first used, for
''' program-wide Excel calls.
''' </summary>
Module UpgradeSupport

#Region "Global Variables"

    Public ExcelGlobal_definst As Microsoft.Office.Interop.Excel.Global = New Microsoft.Office.Interop.Excel.GlobalClass
#End Region

End Module
