Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors
Imports System.Management
Imports DevExpress.XtraEditors.Repository

''' <summary>
''' Fills DevExpress combo boxes with the names of the printers installed on the machine, through
''' overloads for the repository item and for the editor.
''' </summary>
<LicenseProvider(GetType(RegistroDLX))> _
Public Module Caricacombobox
    ''' <summary>
    ''' Appends without clearing, so repeated calls duplicate names, and returns the same object it
    ''' received.
    ''' </summary>
    Public Function CaricaCmbStampanti(ByRef cmb As RepositoryItemComboBox) As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        For Each strPrinter As String In PrinterSettings.InstalledPrinters
            cmb.Items.Add(strPrinter)
        Next
        Return cmb

    End Function
    Public Function CaricaCmbStampanti(ByRef cmb As ComboBoxEdit) As ComboBoxEdit
        For Each strPrinter As String In PrinterSettings.InstalledPrinters
            cmb.Properties.Items.Add(strPrinter)
        Next
        Return cmb

    End Function
End Module
