' Stand-in for System.Management (WMI), which cannot run under Mono: only the classes and
' members that SelriTro.Util calls. The processor and base-board classes are answered from
' /proc/cpuinfo and /sys/class/dmi/id of this machine; a value the machine lacks stays empty.
Imports System.Collections.Generic
Imports System.IO

Namespace System.Management

    Public Class ManagementClass
        Private ReadOnly _nomeClasse As String

        Public Sub New(ByVal className As String)
            _nomeClasse = className
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim elenco As New ManagementObjectCollection
            Select Case _nomeClasse.ToUpperInvariant()
                Case "WIN32_PROCESSOR", "CIM_PROCESSOR"
                    Dim cpu As Dictionary(Of String, String) = LeggiCpuInfo()
                    Dim oggetto As New ManagementObject
                    Dim firma As String = ""
                    If cpu.ContainsKey("cpu family") AndAlso cpu.ContainsKey("model") AndAlso cpu.ContainsKey("stepping") Then
                        ' The processor signature as CPUID leaf 1 gives it: family, model, stepping.
                        Dim famiglia As Integer = CInt(cpu("cpu family"))
                        Dim modello As Integer = CInt(cpu("model"))
                        ' ProcessorId here is only the eight hex digits of the CPUID leaf 1
                        ' signature, which is 306C3 for family 6, model 60 and stepping 3; WMI
                        ' gives sixteen hex digits, with the feature flags ahead of the signature.
                        Dim segno As Integer = CInt(cpu("stepping")) Or ((modello And &HF) << 4) Or (Math.Min(famiglia, 15) << 8) Or ((modello >> 4) << 16) Or (Math.Max(famiglia - 15, 0) << 20)
                        firma = segno.ToString("X8")
                    End If
                    oggetto.Valori("ProcessorId") = firma
                    oggetto.Valori("Name") = If(cpu.ContainsKey("model name"), cpu("model name"), "")
                    elenco.Add(oggetto)
                Case "WIN32_BASEBOARD"
                    Dim oggetto As New ManagementObject
                    oggetto.Valori("Model") = LeggiDmi("board_version")
                    oggetto.Valori("Manufacturer") = LeggiDmi("board_vendor")
                    oggetto.Valori("Name") = LeggiDmi("board_name")
                    oggetto.Valori("SerialNumber") = LeggiDmi("board_serial")
                    elenco.Add(oggetto)
            End Select
            Return elenco
        End Function

        Private Shared Function LeggiCpuInfo() As Dictionary(Of String, String)
            Dim valori As New Dictionary(Of String, String)
            If File.Exists("/proc/cpuinfo") Then
                For Each riga As String In File.ReadAllLines("/proc/cpuinfo")
                    ' Only the first processor is read: the lines up to the first blank one.
                    If riga.Trim() = "" Then Exit For
                    Dim pos As Integer = riga.IndexOf(":"c)
                    If pos > 0 Then valori(riga.Substring(0, pos).Trim()) = riga.Substring(pos + 1).Trim()
                Next
            End If
            Return valori
        End Function

        Private Shared Function LeggiDmi(ByVal nome As String) As String
            Try
                Return File.ReadAllText(Path.Combine("/sys/class/dmi/id", nome)).Trim()
            Catch ex As Exception
                Return ""
            End Try
        End Function
    End Class

    Public Class ManagementObject
        Friend ReadOnly Valori As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>An unknown property throws, as WMI does.</summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not Valori.ContainsKey(propertyName) Then Throw New ManagementException("Not found: " & propertyName)
                Return Valori(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
