' Loads and saves layout customisations for layout controls, grid views and schedulers as XML
' files at APP_PATHLAYOUT\Setting\Layout_{APP_NOMECOMPUTER}_{name}.xml. InizializzaLayout prepares
' a layout control, restores its file and stores the form name in Tag, which the layout save then
' prefers over its own argument. Loads run only when the caller's flag is set and the file exists.
Imports System
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Xml

Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Customization.Controls
Imports DevExpress.XtraScheduler

Public Module LayoutControlPersonalizzato

    ''' <summary>
    ''' Setup runs before CaricaLayoutPersonalizzato, so the restore uses these settings. Tag is set
    ''' last so that later saves reuse the form name.
    ''' </summary>
    Public Sub InizializzaLayout(ByVal layout As LayoutControl, ByVal form As String, ByVal usaformpersonalizzate As Boolean)
        layout.RegisterUserCustomizatonForm(GetType(LayoutCustomizationForm))
        ' Items present in the saved file but absent from the current form are dropped on restore.
        layout.OptionsSerialization.DiscardOldItems = True
        layout.LayoutVersion = Licenza.ReturnVersion(EnumVersione.MajorMinor, APP_VERSION)
        CaricaLayoutPersonalizzato(layout, form, usaformpersonalizzate)
        layout.Tag = form
    End Sub

    Public Sub CaricaLayoutPersonalizzato(ByRef layout As LayoutControl, ByVal form As String, ByVal caricaform As Boolean)

        Dim filelayout As String

        If caricaform Then
            ' For example, APP_PATHLAYOUT "C:\App", APP_NOMECOMPUTER "PC1" and form "Clienti" give
            ' "C:\App\Setting\Layout_PC1_Clienti.xml".
            filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, form)
            If IO.File.Exists(filelayout) Then
                layout.RestoreLayoutFromXml(filelayout)
            End If
        End If
    End Sub

    Public Sub CaricaLayoutPersonalizzato(ByRef scheduler As SchedulerControl, ByVal form As String, ByVal caricaform As Boolean)

        Dim filelayout As String

        If caricaform Then
            filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, form)
            If IO.File.Exists(filelayout) Then
                scheduler.RestoreLayoutFromXml(filelayout)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Detail views in _livelli are restored only when the main grid file exists and caricalivelli
    ''' is True.
    ''' </summary>
    Public Sub CaricaLayoutPersonalizzato(ByRef gridview As GridView, ByVal gridstring As String, ByVal usaformpersonalizzata As Boolean, ByVal caricalivelli As Boolean, Optional ByVal _livelli As Collections.ObjectModel.Collection(Of GridView) = Nothing)

        Dim filelayout As String
        Dim gridview1 As GridView

        If usaformpersonalizzata Then
            filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, gridstring)
            If IO.File.Exists(filelayout) Then
                gridview.RestoreLayoutFromXml(filelayout)

                If caricalivelli Then

                    ' A Nothing _livelli, or any restore error, is swallowed here and skips the
                    ' remaining views.
                    Try

                        For i As Integer = 0 To _livelli.Count - 1
                            gridview1 = _livelli(i)
                            ' Each view gets its own file, suffixed with its Name, e.g.
                            ' "Layout_PC1_Clienti_gridView2.xml".
                            filelayout = String.Format("{0}\Setting\Layout_{1}_{2}_{3}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, gridstring, gridview1.Name)
                            If IO.File.Exists(filelayout) Then
                                gridview1.RestoreLayoutFromXml(filelayout)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                End If

            End If
        End If

    End Sub

    Public Sub SalvaLayoutPersonalizzato(ByRef layout As LayoutControl, ByVal form As String, ByVal usaformpersonalizzate As Boolean)

        Dim filelayout As String

        If usaformpersonalizzate Then
            ' Tag, set by InizializzaLayout, wins over the form argument, so the save targets the
            ' file that was loaded.
            If layout.Tag IsNot Nothing Then
                filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, layout.Tag.ToString)
            Else
                filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, form)
            End If
            layout.SaveLayoutToXml(filelayout)
        End If
    End Sub

    Public Sub SalvaLayoutPersonalizzato(ByRef gridview As GridView, ByVal grid As String, ByVal salvaform As Boolean)

        Dim filelayout As String
        If salvaform Then

            filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, grid)
            ' The version is stamped before writing so the saved file records it.
            gridview.OptionsLayout.LayoutVersion = Licenza.ReturnVersion(EnumVersione.MajorMinor, APP_VERSION)

            ' Write errors are swallowed and the caller gets no signal.
            Try
                gridview.SaveLayoutToXml(filelayout)
            Catch ex As Exception

            End Try
        End If
    End Sub


    Public Sub SalvaLayoutPersonalizzato(ByRef schedulercontrol As SchedulerControl, ByVal nomefile As String)

        Dim filelayout As String

        ' Unlike the other saves, there is no flag check, so the scheduler layout is always
        ' written.
        filelayout = String.Format("{0}\Setting\Layout_{1}_{2}.xml", APP_PATHLAYOUT, APP_NOMECOMPUTER, nomefile)
        schedulercontrol.SaveLayoutToXml(filelayout)


        ' This second write overwrites the first with the version stamped. If it throws, the
        ' earlier file stays.
        Try
            schedulercontrol.OptionsLayout.LayoutVersion = Licenza.ReturnVersion(EnumVersione.MajorMinor, APP_VERSION)
            schedulercontrol.SaveLayoutToXml(filelayout)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub DeleteLayoutPersonalizzato(ByVal gridcontrol As DevExpress.XtraGrid.GridControl, ByVal filelayout As String)
        Try

            ' The path lacks APP_NOMECOMPUTER and ".xml", so filelayout must carry them, e.g.
            ' "PC1_Clienti.xml". Errors are swallowed.
            IO.File.Delete(String.Format("{0}\Setting\Layout_{1}", APP_PATHLAYOUT, filelayout))
        Catch ex As Exception
        End Try
    End Sub


End Module
