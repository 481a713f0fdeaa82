' Sets up the global XPO data layer and session for SQL Server, builds a table of SQL Server
' instances seen on the network for the user to pick from, and lets the user settle a locking
' conflict on a UnitOfWork. The shared methods keep no state of their own and work through
' XpoDefault and the Dichiarazioni wait form.
Imports DevExpress.XtraLayout
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports System.Data.SqlClient
Imports DevExpress.XtraScheduler.Drawing

Public Class Database

#Region " Metodi "


    ''' <summary>
    ''' With security False the connection string uses SQL authentication with user and pw,
    ''' otherwise integrated security; DatabaseAndSchema lets XPO create the database and tables if
    ''' absent. Any type other than Sql configures nothing, yet True is returned for every input.
    ''' </summary>
    Public Shared Function ConnettiXpo(ByVal tipoconnessione As Dichiarazioni.EnumDatabase, ByVal server As String, ByVal database As String, ByVal user As String, ByVal pw As String, ByVal security As Boolean) As Boolean
        If tipoconnessione = Dichiarazioni.EnumDatabase.Sql Then
            If security = False Then
                DevExpress.Xpo.XpoDefault.DataLayer = DevExpress.Xpo.XpoDefault.GetDataLayer(DevExpress.Xpo.DB.MSSqlConnectionProvider.GetConnectionString(server, user, pw, database), AutoCreateOption.DatabaseAndSchema)
            Else
                DevExpress.Xpo.XpoDefault.DataLayer = DevExpress.Xpo.XpoDefault.GetDataLayer(DevExpress.Xpo.DB.MSSqlConnectionProvider.GetConnectionString(server, database), AutoCreateOption.DatabaseAndSchema)
            End If
            ' Must follow the DataLayer assignment, since a parameterless Session binds to
            ' XpoDefault.DataLayer.
            DevExpress.Xpo.XpoDefault.Session = New DevExpress.Xpo.Session
        End If
        Return True
    End Function

    Public Shared Function TrovaServer() As DataTable
        Dichiarazioni.APP_ATTESANONDEFINITA = New FormAttendereNonDefinito(Traduzione.Rl(8356))
        Dichiarazioni.APP_ATTESANONDEFINITA.Show()
        ' DoEvents lets the wait form paint before GetDataSources blocks the UI thread while it
        ' polls the network.
        System.Windows.Forms.Application.DoEvents()

        Dim enumeratore As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance
        System.Windows.Forms.Application.DoEvents()
        Dim listaServers As DataTable = enumeratore.GetDataSources()
        listaServers.Columns.Add(Traduzione.Rl(8410), GetType(String))
        System.Windows.Forms.Application.DoEvents()

        If listaServers.Rows.Count > 0 Then
            For Each riga As DataRow In listaServers.Rows
                ' An exception on one row falls back to the same copy used when the checked column
                ' is empty, so one bad row does not abort the list.
                Try
                    If Not riga(Traduzione.Rl(8444)).ToString() = "" Then
                        riga(Traduzione.Rl(8472)) = riga(Traduzione.Rl(8506)).ToString & Traduzione.Rl(8530) & riga(Traduzione.Rl(8536)).ToString
                    Else
                        riga(Traduzione.Rl(8564)) = riga(Traduzione.Rl(8598))
                    End If
                Catch err As Exception
                    riga(Traduzione.Rl(8622)) = riga(Traduzione.Rl(8656))
                End Try
            Next
        Else
            ' With no servers found, one placeholder row is added so the caller never gets an
            ' empty table.
            Dim nuovaRiga As DataRow = listaServers.NewRow
            nuovaRiga(Traduzione.Rl(8680)) = Traduzione.Rl(8714)
            listaServers.Rows.Add(nuovaRiga)
        End If

        Dichiarazioni.APP_ATTESANONDEFINITA.Close()

        Return listaServers
    End Function

    Public Shared Sub UnitOfWork_LockingException(ByVal xpcollection As XPCollection, ByVal unitofwork As UnitOfWork)
        Dim ris As DialogResult = Xm(Traduzione.Rl(8742), Nothing, True, True, MessageBoxButtons.YesNo, SelriTro.Util.Dichiarazioni.EnumCaptionMessaggio.Errore)
        ' Yes reloads objects changed by others and drops the local edits on them; No leaves the
        ' pending changes as they are.
        If ris = DialogResult.Yes Then
            unitofwork.ReloadChangedObjects()
        End If
    End Sub

#End Region

End Class
