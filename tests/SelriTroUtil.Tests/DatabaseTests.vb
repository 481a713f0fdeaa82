Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports SelriTro.Util

''' <summary>
''' XPO persistent classes with two associations from Cliente: Ordini, which blocks deletion of the
''' Cliente, and Allegati, which does not.
''' </summary>
Public Class Cliente
    Inherits XPObject
    Public Sub New(ByVal session As Session)
        MyBase.New(session)
    End Sub
    Private _nome As String
    Public Property Nome As String
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            ' SetPropertyValue assigns the backing field and lets XPO record the change, so the
            ' object is saved with the new value.
            SetPropertyValue("Nome", _nome, value)
        End Set
    End Property
    ''' <summary>
    ''' The association name must match the one on Ordine.Cliente; that match is how XPO pairs the
    ''' two ends.
    ''' </summary>
    <Association("Cliente-Ordini")>
    Public ReadOnly Property Ordini As XPCollection(Of Ordine)
        Get
            Return GetCollection(Of Ordine)("Ordini")
        End Get
    End Property
    ''' <summary>
    ''' Aggregated makes the Allegato records owned by their Cliente, so deleting the Cliente takes
    ''' them with it. RecordSenzaLegamiEliminato relies on this.
    ''' </summary>
    <Association("Cliente-Allegati"), Aggregated>
    Public ReadOnly Property Allegati As XPCollection(Of Allegato)
        Get
            Return GetCollection(Of Allegato)("Allegati")
        End Get
    End Property
End Class

Public Class Ordine
    Inherits XPObject
    Public Sub New(ByVal session As Session)
        MyBase.New(session)
    End Sub
    Private _cliente As Cliente
    <Association("Cliente-Ordini")>
    Public Property Cliente As Cliente
        Get
            Return _cliente
        End Get
        Set(ByVal value As Cliente)
            SetPropertyValue("Cliente", _cliente, value)
        End Set
    End Property
End Class

Public Class Allegato
    Inherits XPObject
    Public Sub New(ByVal session As Session)
        MyBase.New(session)
    End Sub
    Private _cliente As Cliente
    <Association("Cliente-Allegati")>
    Public Property Cliente As Cliente
        Get
            Return _cliente
        End Get
        Set(ByVal value As Cliente)
            SetPropertyValue("Cliente", _cliente, value)
        End Set
    End Property
End Class

Public Class DatabaseTests

    ''' <summary>
    ''' Each test connects to a newly named SQL database, so objects saved by other tests are never
    ''' found.
    ''' </summary>
    Private Shared Function Connetti() As String
        Dim nomeDb As String = "db_" & Guid.NewGuid.ToString("N")
        Assert.True(Database.ConnettiXpo(Dichiarazioni.EnumDatabase.Sql, "server01", nomeDb, "sa", "segreta", False))
        Return nomeDb
    End Function

    ''' <summary>
    ''' Saved at once through XpoDefault.Session, so a separate Session can find the object.
    ''' </summary>
    Private Shared Function NuovoCliente(ByVal nome As String) As Cliente
        Dim c As New Cliente(XpoDefault.Session) With {.Nome = nome}
        c.Save()
        Return c
    End Function

    Private Shared Function Trova(ByVal nome As String) As Cliente
        ' A new Session has its own object cache, so it sees what is stored now and returns
        ' Nothing once the record has been deleted.
        Return CType(New Session().FindObject(GetType(Cliente), New BinaryOperator("Nome", nome, BinaryOperatorType.Equal)), Cliente)
    End Function

    ''' <summary>
    ''' With SQL authentication the connection string carries the user id. With integrated security
    ''' it names that mode instead.
    ''' </summary>
    <Fact>
    Public Sub ConnessioneSqlEOggettiRitrovati()
        Connetti()
        Assert.Contains("user id=sa", XpoDefault.DataLayer.ConnectionString)
        Dim v As New Versione(XpoDefault.Session) With {.Codice = "V1", .Temp = "x"}
        v.Save()
        Dim trovata As Versione = CType(New Session().FindObject(GetType(Versione), New BinaryOperator("Codice", "V1", BinaryOperatorType.Equal)), Versione)
        Assert.Equal("x", trovata.Temp)
        ' Versione has no NUMERO property, so building the query fails with
        ' InvalidOperationException.
        Assert.Throws(Of InvalidOperationException)(Function() XpoDefault.Session.FindObject(GetType(Versione), New BinaryOperator("NUMERO", 1, BinaryOperatorType.Equal)))

        Dim layerSql As IDataLayer = XpoDefault.DataLayer
        ' A second database with a different name, so the V1 saved above is not found through the
        ' new default session.
        Assert.True(Database.ConnettiXpo(Dichiarazioni.EnumDatabase.Sql, "server01", "altro_" & Guid.NewGuid.ToString("N"), "", "", True))
        Assert.Contains("integrated security", XpoDefault.DataLayer.ConnectionString)
        Assert.Null(XpoDefault.Session.FindObject(GetType(Versione), New BinaryOperator("Codice", "V1", BinaryOperatorType.Equal)))
        Dim layerPrecedente As IDataLayer = XpoDefault.DataLayer
        ' Asking for Access still returns True, but the data layer stays the same object as
        ' before.
        Assert.True(Database.ConnettiXpo(Dichiarazioni.EnumDatabase.Access, "s", "d", "u", "p", False))
        Assert.Same(layerPrecedente, XpoDefault.DataLayer)
    End Sub

    <Fact>
    Public Sub RecordSenzaLegamiEliminato()
        Connetti()
        NuovoCliente("Senza ordini")
        NuovoCliente("In transazione")
        Dim conAllegato As Cliente = NuovoCliente("Con allegato")
        Dim allegato As New Allegato(XpoDefault.Session) With {.Cliente = conAllegato}
        allegato.Save()

        ' Each deletion uses its own UnitOfWork. EliminaRecord returns True, and Trova confirms
        ' the row is gone from the store.
        Dim uow As New UnitOfWork()
        Assert.True(PersistentObject.EliminaRecord(uow.FindObject(GetType(Cliente), New BinaryOperator("Nome", "Senza ordini", BinaryOperatorType.Equal)), uow))
        Assert.Null(Trova("Senza ordini"))
        uow = New UnitOfWork()
        ' Passing True as the optional third argument gives the same outcome.
        Assert.True(PersistentObject.EliminaRecord(uow.FindObject(GetType(Cliente), New BinaryOperator("Nome", "In transazione", BinaryOperatorType.Equal)), uow, True))
        Assert.Null(Trova("In transazione"))
        uow = New UnitOfWork()
        ' This customer has an Allegato, but Allegati is aggregated, so the deletion still
        ' succeeds.
        Assert.True(PersistentObject.EliminaRecord(uow.FindObject(GetType(Cliente), New BinaryOperator("Nome", "Con allegato", BinaryOperatorType.Equal)), uow))
        Assert.Null(Trova("Con allegato"))
    End Sub

    <Fact>
    Public Sub RecordLegatoNonEliminato()
        Connetti()
        Dim c As Cliente = NuovoCliente("Con ordini")
        Dim o As New Ordine(XpoDefault.Session) With {.Cliente = c}
        o.Save()
        Interfaccia.SuThreadUi(Sub()
                                   Dim uow As New UnitOfWork()
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   ' A customer with an Ordine is refused: EliminaRecord returns
                                   ' False, shows an "errore:" box with text "9038", and the
                                   ' record stays.
                                   Assert.False(PersistentObject.EliminaRecord(uow.FindObject(GetType(Cliente), New BinaryOperator("Nome", "Con ordini", BinaryOperatorType.Equal)), uow))
                                   Assert.Equal("errore:", messaggio.Titolo)
                                   Assert.Equal("9038", messaggio.Testo)
                               End Sub)
        Assert.NotNull(Trova("Con ordini"))
    End Sub

    ''' <summary>
    ''' altro renames the customer and commits after mio has already loaded it, so mio holds a stale
    ''' copy. EliminaRecord then shows message "8742" and returns True for either answer. Yes gives
    ''' nostro the name from the store; No keeps "Originale". In both cases the stored record keeps
    ''' the other unit's name and is still found.
    ''' </summary>
    <Theory>
    <InlineData("Yes", "Cambiato altrove")>
    <InlineData("No", "Originale")>
    Public Sub ConflittoDiModificaRisoltoDallUtente(ByVal risposta As String, ByVal nomeAtteso As String)
        Connetti()
        NuovoCliente("Originale")
        Dim criterio As New BinaryOperator("Nome", "Originale", BinaryOperatorType.Equal)
        Dim altro As New UnitOfWork()
        Dim mio As New UnitOfWork()
        Dim suo As Cliente = CType(altro.FindObject(GetType(Cliente), criterio), Cliente)
        Dim nostro As Cliente = CType(mio.FindObject(GetType(Cliente), criterio), Cliente)
        suo.Nome = "Cambiato altrove"
        altro.CommitChanges()
        Interfaccia.SuThreadUi(Sub()
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi(risposta)
                                   Assert.True(PersistentObject.EliminaRecord(nostro, mio))
                                   Assert.Equal("8742", messaggio.Testo)
                               End Sub)
        Assert.Equal(nomeAtteso, nostro.Nome)
        Assert.NotNull(Trova("Cambiato altrove"))
    End Sub

End Class
