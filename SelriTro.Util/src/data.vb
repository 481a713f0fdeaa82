Imports System.ComponentModel
Imports DevExpress.Utils.Licensing
Imports DevExpress.XtraScheduler.Localization


''' <summary>
''' Formats dates as sortable digit strings; creating an instance first runs the licence check.
''' </summary>
<LicenseProvider(GetType(RegistroDLX))> _
Public Class Data
    Public Sub New()
        LicenseManager.Validate(GetType(Data))
    End Sub

    ''' <summary>
    ''' Pads the year to four digits and the month and day to two: year 7, month 3, day 5 gives
    ''' "00070305".
    ''' </summary>
    Public Shared Function DataAlRovescio(ByVal data As Date) As String
        Return String.Format("{0}{1}{2}", data.Year.ToString.PadLeft(4, "0"c), data.Month.ToString.PadLeft(2, "0"c), data.Day.ToString.PadLeft(2, "0"c))
    End Function
End Class
