' Stand-in for the DevExpress XPO library and its criteria classes: only the members that the
' project's files call. GetDataLayer keeps one in-memory database per connection string (it
' stands in for SQL Server, which cannot run here); sessions save, find and delete objects in it,
' and a unit of work refuses a commit with LockingException when the stored object changed since
' it was loaded.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Reflection
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.DB.Exceptions
Imports DevExpress.Xpo.Metadata

Namespace DevExpress.Data.Filtering

    Public Enum BinaryOperatorType
        Equal
        NotEqual
        Greater
        Less
        LessOrEqual
        GreaterOrEqual
        [Like]
    End Enum

    Public Enum GroupOperatorType
        [And]
        [Or]
    End Enum

    Public MustInherit Class CriteriaOperator
    End Class

    Public Class OperandProperty
        Inherits CriteriaOperator
        Public Property PropertyName As String
        Public Sub New(ByVal propertyName As String)
            Me.PropertyName = propertyName
        End Sub
        Public Overrides Function ToString() As String
            Return "[" & PropertyName & "]"
        End Function
    End Class

    Public Class OperandValue
        Inherits CriteriaOperator
        Public Property Value As Object
        Public Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return If(TypeOf Value Is String, "'" & CStr(Value).Replace("'", "''") & "'", Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture))
        End Function
    End Class

    Public Class BinaryOperator
        Inherits CriteriaOperator
        Public Property LeftOperand As CriteriaOperator
        Public Property RightOperand As CriteriaOperator
        Public Property OperatorType As BinaryOperatorType
        Public Sub New(ByVal propertyName As String, ByVal value As Object, ByVal type As BinaryOperatorType)
            LeftOperand = New OperandProperty(propertyName)
            RightOperand = New OperandValue(value)
            OperatorType = type
        End Sub
        Public Overrides Function ToString() As String
            ' The operator is written by its enum name, so the text reads [Age] Greater 5 where
            ' DevExpress writes the criteria-language sign, [Age] > 5.
            Return LeftOperand.ToString & " " & OperatorType.ToString & " " & RightOperand.ToString
        End Function
    End Class

    Public Class GroupOperator
        Inherits CriteriaOperator
        Public Property OperatorType As GroupOperatorType = GroupOperatorType.And
        Public ReadOnly Property Operands As New List(Of CriteriaOperator)
        Public Overrides Function ToString() As String
            Return "(" & String.Join(" " & OperatorType.ToString & " ", Operands.Select(Function(o) If(o Is Nothing, "", o.ToString))) & ")"
        End Function
    End Class

    Public Class ContainsOperator
        Inherits CriteriaOperator
        Public Property Collection As OperandProperty
        Public Property Condition As CriteriaOperator
        Public Sub New(ByVal collectionProperty As String, ByVal condition As CriteriaOperator)
            Collection = New OperandProperty(collectionProperty)
            Me.Condition = condition
        End Sub
        Public Overrides Function ToString() As String
            Return Collection.ToString & "[" & If(Condition Is Nothing, "", Condition.ToString) & "]"
        End Function
    End Class

End Namespace

Namespace DevExpress.Xpo.DB

    Public Enum AutoCreateOption
        None
        SchemaOnly
        DatabaseAndSchema
        SchemaAlreadyExists
    End Enum

    Public NotInheritable Class MSSqlConnectionProvider
        Private Sub New()
        End Sub
        Public Shared Function GetConnectionString(ByVal server As String, ByVal userid As String, ByVal password As String, ByVal database As String) As String
            Return String.Format("XpoProvider=MSSqlServer;data source={0};user id={1};password={2};initial catalog={3};Persist Security Info=true", server, userid, password, database)
        End Function
        Public Shared Function GetConnectionString(ByVal server As String, ByVal database As String) As String
            Return String.Format("XpoProvider=MSSqlServer;data source={0};integrated security=SSPI;initial catalog={1}", server, database)
        End Function
    End Class

End Namespace

Namespace DevExpress.Xpo.DB.Exceptions

    Public Class LockingException
        Inherits Exception
        Public Sub New()
            MyBase.New("Cannot persist the object. It was modified or deleted (purged) by another application.")
        End Sub
    End Class

End Namespace

Namespace DevExpress.Xpo

    Public Interface IDataLayer
        ReadOnly Property ConnectionString As String
    End Interface

    ''' <summary>The in-memory database: per class, the stored rows by Oid, each with a version.</summary>
    Friend Class MemoriaDataLayer
        Implements IDataLayer
        Friend ReadOnly Tabelle As New Dictionary(Of Type, Dictionary(Of Integer, Riga))
        Friend UltimoOid As Integer
        Private ReadOnly _connessione As String
        Public Sub New(ByVal connessione As String)
            _connessione = connessione
        End Sub
        Public ReadOnly Property ConnectionString As String Implements IDataLayer.ConnectionString
            Get
                Return _connessione
            End Get
        End Property
        Friend Function Tabella(ByVal tipo As Type) As Dictionary(Of Integer, Riga)
            If Not Tabelle.ContainsKey(tipo) Then Tabelle(tipo) = New Dictionary(Of Integer, Riga)
            Return Tabelle(tipo)
        End Function
    End Class

    Friend Class Riga
        Friend Versione As Integer
        Friend ReadOnly Valori As New Dictionary(Of String, Object)
    End Class

    Public NotInheritable Class XpoDefault
        Private Sub New()
        End Sub
        Private Shared ReadOnly Database As New Dictionary(Of String, MemoriaDataLayer)
        Private Shared _session As Session
        Public Shared Property DataLayer As IDataLayer

        Public Shared Property Session As Session
            Get
                If _session Is Nothing Then _session = New Session()
                Return _session
            End Get
            Set(ByVal value As Session)
                _session = value
            End Set
        End Property

        ''' <summary>The same connection string gives the same database, created on first use.</summary>
        Public Shared Function GetDataLayer(ByVal connectionString As String, ByVal autoCreateOption As AutoCreateOption) As IDataLayer
            ' The autoCreateOption argument is ignored, and an equal string gives back the same
            ' in-memory store. DevExpress connects to the database that the string names.
            SyncLock Database
                If Not Database.ContainsKey(connectionString) Then Database(connectionString) = New MemoriaDataLayer(connectionString)
                Return Database(connectionString)
            End SyncLock
        End Function
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public Class SizeAttribute
        Inherits Attribute
        Public ReadOnly Property Size As Integer
        Public Sub New(ByVal size As Integer)
            Me.Size = size
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public Class AssociationAttribute
        Inherits Attribute
        Public ReadOnly Property Name As String
        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public Class AggregatedAttribute
        Inherits Attribute
    End Class

    Public Class Session
        Private _dataLayer As IDataLayer
        Friend ReadOnly Caricati As New Dictionary(Of String, XPBaseObject)

        Public Sub New()
            _dataLayer = XpoDefault.DataLayer
        End Sub

        Public Shared ReadOnly Property DefaultSession As Session
            Get
                Return XpoDefault.Session
            End Get
        End Property

        Friend ReadOnly Property Memoria As MemoriaDataLayer
            Get
                If _dataLayer Is Nothing Then _dataLayer = XpoDefault.GetDataLayer("XpoProvider=InMemoryDataStore", AutoCreateOption.DatabaseAndSchema)
                Return CType(_dataLayer, MemoriaDataLayer)
            End Get
        End Property

        ''' <summary>A plain session writes at once; a unit of work waits for its commit.</summary>
        Friend Overridable Sub SalvaOggetto(ByVal obj As XPBaseObject)
            Scrivi(obj)
        End Sub

        Friend Overridable Sub EliminaOggetto(ByVal obj As XPBaseObject)
            Cancella(obj)
        End Sub

        Friend Sub Scrivi(ByVal obj As XPBaseObject)
            Dim tabella As Dictionary(Of Integer, Riga) = Memoria.Tabella(obj.GetType)
            If obj.OidInterno = 0 Then
                Memoria.UltimoOid += 1
                obj.OidInterno = Memoria.UltimoOid
            End If
            Dim riga As Riga = Nothing
            If Not tabella.TryGetValue(obj.OidInterno, riga) Then
                riga = New Riga
                tabella(obj.OidInterno) = riga
            ElseIf riga.Versione <> obj.VersioneCaricata Then
                Throw New LockingException()
            End If
            For Each p As PropertyInfo In XPClassInfo.ProprietaPersistenti(obj.GetType)
                Dim valore As Object = p.GetValue(obj, Nothing)
                If TypeOf valore Is XPBaseObject Then valore = New Riferimento(valore.GetType, CType(valore, XPBaseObject).OidInterno)
                riga.Valori(p.Name) = valore
            Next
            riga.Versione += 1
            obj.VersioneCaricata = riga.Versione
            Caricati(Chiave(obj.GetType, obj.OidInterno)) = obj
        End Sub

        Friend Sub Cancella(ByVal obj As XPBaseObject)
            Dim tabella As Dictionary(Of Integer, Riga) = Memoria.Tabella(obj.GetType)
            Dim riga As Riga = Nothing
            If tabella.TryGetValue(obj.OidInterno, riga) AndAlso riga.Versione <> obj.VersioneCaricata Then Throw New LockingException()
            ' The row is removed at once. XPO's XPObject defaults to deferred deletion, which
            ' marks the row and keeps it until it is purged.
            tabella.Remove(obj.OidInterno)
            Caricati.Remove(Chiave(obj.GetType, obj.OidInterno))
        End Sub

        Friend Shared Function Chiave(ByVal tipo As Type, ByVal oid As Integer) As String
            Return tipo.FullName & "#" & oid
        End Function

        ''' <summary>The object of the session for a stored row, built and filled on first use.</summary>
        Friend Function Carica(ByVal tipo As Type, ByVal oid As Integer) As XPBaseObject
            Dim obj As XPBaseObject = Nothing
            If Caricati.TryGetValue(Chiave(tipo, oid), obj) Then Return obj
            Dim riga As Riga = Nothing
            If Not Memoria.Tabella(tipo).TryGetValue(oid, riga) Then Return Nothing
            XPBaseObject.InCaricamento = True
            Try
                obj = CType(Activator.CreateInstance(tipo, New Object() {Me}), XPBaseObject)
            Finally
                XPBaseObject.InCaricamento = False
            End Try
            obj.OidInterno = oid
            Caricati(Chiave(tipo, oid)) = obj
            Riempi(obj, riga)
            Return obj
        End Function

        Friend Sub Riempi(ByVal obj As XPBaseObject, ByVal riga As Riga)
            obj.Riempiendo = True
            Try
                For Each p As PropertyInfo In XPClassInfo.ProprietaPersistenti(obj.GetType)
                    If riga.Valori.ContainsKey(p.Name) Then
                        Dim valore As Object = riga.Valori(p.Name)
                        If TypeOf valore Is Riferimento Then valore = Carica(CType(valore, Riferimento).Tipo, CType(valore, Riferimento).Oid)
                        p.SetValue(obj, valore, Nothing)
                    End If
                Next
            Finally
                obj.Riempiendo = False
            End Try
            obj.VersioneCaricata = riga.Versione
        End Sub

        Friend Function Oggetti(ByVal tipo As Type) As List(Of XPBaseObject)
            Dim elenco As New List(Of XPBaseObject)
            For Each t As Type In Memoria.Tabelle.Keys.ToList
                If tipo.IsAssignableFrom(t) Then
                    For Each oid As Integer In Memoria.Tabella(t).Keys.ToList
                        elenco.Add(Carica(t, oid))
                    Next
                End If
            Next
            Return elenco
        End Function

        Friend Shared Function Valuta(ByVal obj As Object, ByVal criteria As CriteriaOperator) As Boolean
            If criteria Is Nothing Then Return True
            If TypeOf criteria Is GroupOperator Then
                Dim g As GroupOperator = CType(criteria, GroupOperator)
                If g.OperatorType = GroupOperatorType.And Then Return g.Operands.All(Function(o) Valuta(obj, o))
                Return g.Operands.Any(Function(o) Valuta(obj, o))
            End If
            Dim b As BinaryOperator = TryCast(criteria, BinaryOperator)
            ' Only group and binary operators are evaluated here; a ContainsOperator or any other
            ' operator throws NotSupportedException, while XPO evaluates them.
            If b Is Nothing Then Throw New NotSupportedException(criteria.GetType.Name)
            Dim nome As String = CType(b.LeftOperand, OperandProperty).PropertyName
            Dim p As PropertyInfo = obj.GetType.GetProperty(nome, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            ' A query on a property the class does not have fails as a query on a missing column.
            If p Is Nothing Then Throw New InvalidOperationException("Invalid column name '" & nome & "'.")
            Dim sinistro As Object = p.GetValue(obj, Nothing)
            Dim destro As Object = CType(b.RightOperand, OperandValue).Value
            Select Case b.OperatorType
                Case BinaryOperatorType.Equal : Return Object.Equals(Convert.ToString(sinistro), Convert.ToString(destro))
                Case BinaryOperatorType.NotEqual : Return Not Object.Equals(Convert.ToString(sinistro), Convert.ToString(destro))
                ' Only % is turned into a wildcard, so an underscore matches only itself rather
                ' than any one character as in SQL LIKE, because the pattern goes through the
                ' Visual Basic Like operator.
                Case BinaryOperatorType.Like : Return Convert.ToString(sinistro) Like Convert.ToString(destro).Replace("%", "*")
                Case Else
                    Dim c As Integer = Comparer.Default.Compare(sinistro, Convert.ChangeType(destro, sinistro.GetType))
                    Select Case b.OperatorType
                        Case BinaryOperatorType.Greater : Return c > 0
                        Case BinaryOperatorType.GreaterOrEqual : Return c >= 0
                        Case BinaryOperatorType.Less : Return c < 0
                        Case Else : Return c <= 0
                    End Select
            End Select
        End Function

        Public Function FindObject(ByVal classType As Type, ByVal criteria As CriteriaOperator) As Object
            For Each obj As XPBaseObject In Oggetti(classType)
                If Valuta(obj, criteria) Then Return obj
            Next
            Return Nothing
        End Function

        ''' <summary>The stored objects whose references point at theObject.</summary>
        Public Function CollectReferencingObjects(ByVal theObject As Object) As ICollection
            Dim elenco As New List(Of Object)
            For Each t As Type In Memoria.Tabelle.Keys.ToList
                For Each obj As XPBaseObject In Oggetti(t)
                    For Each p As PropertyInfo In XPClassInfo.ProprietaPersistenti(t)
                        If p.GetValue(obj, Nothing) Is theObject AndAlso Not elenco.Contains(obj) Then elenco.Add(obj)
                    Next
                Next
            Next
            Return elenco
        End Function
    End Class

    Friend Class Riferimento
        Friend ReadOnly Tipo As Type
        Friend ReadOnly Oid As Integer
        Friend Sub New(ByVal tipo As Type, ByVal oid As Integer)
            Me.Tipo = tipo
            Me.Oid = oid
        End Sub
    End Class

    Public Class UnitOfWork
        Inherits Session
        Private ReadOnly _daSalvare As New List(Of XPBaseObject)
        Private ReadOnly _daEliminare As New List(Of XPBaseObject)

        Public Sub New()
            MyBase.New()
        End Sub

        Friend Overrides Sub SalvaOggetto(ByVal obj As XPBaseObject)
            If Not _daSalvare.Contains(obj) Then _daSalvare.Add(obj)
        End Sub

        Friend Overrides Sub EliminaOggetto(ByVal obj As XPBaseObject)
            _daSalvare.Remove(obj)
            If Not _daEliminare.Contains(obj) Then _daEliminare.Add(obj)
        End Sub

        ''' <summary>Every pending object is checked against the store before any is written.</summary>
        Public Sub CommitChanges()
            For Each obj As XPBaseObject In _daSalvare.Concat(_daEliminare)
                Dim riga As Riga = Nothing
                If obj.OidInterno <> 0 AndAlso Memoria.Tabella(obj.GetType).TryGetValue(obj.OidInterno, riga) AndAlso riga.Versione <> obj.VersioneCaricata Then
                    Throw New LockingException()
                End If
            Next
            For Each obj As XPBaseObject In _daSalvare.ToList
                Scrivi(obj)
            Next
            For Each obj As XPBaseObject In _daEliminare.ToList
                Cancella(obj)
            Next
            _daSalvare.Clear()
            _daEliminare.Clear()
        End Sub

        Public Sub CommitTransaction()
            CommitChanges()
        End Sub

        ''' <summary>The pending objects take back the stored values and their changes are dropped.</summary>
        Public Sub ReloadChangedObjects()
            For Each obj As XPBaseObject In _daSalvare.Concat(_daEliminare).ToList
                Dim riga As Riga = Nothing
                If Memoria.Tabella(obj.GetType).TryGetValue(obj.OidInterno, riga) Then
                    Riempi(obj, riga)
                End If
            Next
            _daSalvare.Clear()
            _daEliminare.Clear()
        End Sub
    End Class

    Public MustInherit Class XPBaseObject
        <ThreadStatic> Friend Shared InCaricamento As Boolean
        Friend OidInterno As Integer
        Friend VersioneCaricata As Integer
        Friend Riempiendo As Boolean
        Private ReadOnly _session As Session

        Protected Sub New(ByVal session As Session)
            _session = If(session, Session.DefaultSession)
            If Not InCaricamento Then AfterConstruction()
        End Sub


        Public Overridable Sub AfterConstruction()
        End Sub

        Public ReadOnly Property ClassInfo As XPClassInfo
            Get
                Return New XPClassInfo(Me.GetType)
            End Get
        End Property

        Public Overridable Sub Save()
            _session.SalvaOggetto(Me)
        End Sub

        Public Overridable Sub Delete()
            _session.EliminaOggetto(Me)
        End Sub

        Protected Function SetPropertyValue(Of T)(ByVal propertyName As String, ByRef propertyValueHolder As T, ByVal newValue As T) As Boolean
            If Object.Equals(propertyValueHolder, newValue) Then Return False
            propertyValueHolder = newValue
            ' No change notification is raised here, while XPO's SetPropertyValue calls OnChanged
            ' when the value differs.
            If Not Riempiendo AndAlso TypeOf _session Is UnitOfWork Then _session.SalvaOggetto(Me)
            Return True
        End Function

        ''' <summary>The objects of T whose property with the same association name points here.</summary>
        Protected Function GetCollection(Of T As XPBaseObject)(ByVal propertyName As String) As XPCollection(Of T)
            Dim mia As PropertyInfo = Me.GetType.GetProperty(propertyName)
            Dim associazione As AssociationAttribute = CType(Attribute.GetCustomAttribute(mia, GetType(AssociationAttribute)), AssociationAttribute)
            Dim altra As PropertyInfo = GetType(T).GetProperties().FirstOrDefault(Function(p)
                                                                                      Dim a As AssociationAttribute = CType(Attribute.GetCustomAttribute(p, GetType(AssociationAttribute)), AssociationAttribute)
                                                                                      Return a IsNot Nothing AndAlso associazione IsNot Nothing AndAlso a.Name = associazione.Name AndAlso p.PropertyType.IsAssignableFrom(Me.GetType)
                                                                                  End Function)
            Dim io As XPBaseObject = Me
            ' A new collection, filled from the store at that moment, is built at each call, while
            ' XPO caches one association collection per property.
            Return New XPCollection(Of T)(_session, Function(o) altra IsNot Nothing AndAlso altra.GetValue(o, Nothing) Is io)
        End Function
    End Class

    Public MustInherit Class XPObject
        Inherits XPBaseObject

        Protected Sub New()
            MyBase.New(Nothing)
        End Sub

        Protected Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        <Browsable(False)> Public ReadOnly Property Oid As Integer
            Get
                Return OidInterno
            End Get
        End Property
    End Class

    Public Class XPCollection
        Inherits CollectionBase
        Private ReadOnly _session As Session
        Private ReadOnly _tipo As Type
        Private ReadOnly _filtro As Func(Of Object, Boolean)

        Public Sub New(ByVal session As Session, ByVal objType As Type)
            Me.New(session, objType, Nothing)
        End Sub

        Friend Sub New(ByVal session As Session, ByVal objType As Type, ByVal filtro As Func(Of Object, Boolean))
            _session = If(session, Session.DefaultSession)
            _tipo = objType
            _filtro = filtro
            ' Objects are read at once in the constructor, while XPO's XPCollection loads them on
            ' first access.
            Reload()
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return InnerList(index)
            End Get
        End Property

        ''' <summary>Reads the objects again from the data store.</summary>
        Public Sub Reload()
            InnerList.Clear()
            For Each obj As XPBaseObject In _session.Oggetti(_tipo)
                If _filtro Is Nothing OrElse _filtro(obj) Then InnerList.Add(obj)
            Next
        End Sub
    End Class

    Public Class XPCollection(Of T)
        Inherits XPCollection
        Public Sub New(ByVal session As Session)
            MyBase.New(session, GetType(T))
        End Sub
        Friend Sub New(ByVal session As Session, ByVal filtro As Func(Of Object, Boolean))
            MyBase.New(session, GetType(T), filtro)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Xpo.Metadata

    Public Class XPClassInfo
        Private ReadOnly _tipo As Type
        Friend Sub New(ByVal tipo As Type)
            _tipo = tipo
        End Sub

        ''' <summary>The public read-write properties declared below XPObject.</summary>
        Friend Shared Function ProprietaPersistenti(ByVal tipo As Type) As List(Of PropertyInfo)
            Return tipo.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0 AndAlso Not p.DeclaringType.Assembly Is GetType(XPClassInfo).Assembly).ToList
        End Function

        ''' <summary>Members that carry an Association attribute: references and collections.</summary>
        Public ReadOnly Property AssociationListProperties As IEnumerable(Of XPMemberInfo)
            Get
                ' Reference properties with an Association attribute are listed as well, while in
                ' XPO this list holds only the collection members.
                Return _tipo.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) Attribute.IsDefined(p, GetType(AssociationAttribute))).Select(Function(p) New XPMemberInfo(p)).ToList
            End Get
        End Property
    End Class

    Public Class XPMemberInfo
        Private ReadOnly _proprieta As PropertyInfo
        Friend Sub New(ByVal proprieta As PropertyInfo)
            _proprieta = proprieta
        End Sub
        Public ReadOnly Property IsAssociationList As Boolean
            Get
                Return GetType(IList).IsAssignableFrom(_proprieta.PropertyType) AndAlso Attribute.IsDefined(_proprieta, GetType(AssociationAttribute))
            End Get
        End Property
        Public ReadOnly Property IsAssociation As Boolean
            Get
                Return Not IsAssociationList AndAlso Attribute.IsDefined(_proprieta, GetType(AssociationAttribute))
            End Get
        End Property
        Public ReadOnly Property IsAggregated As Boolean
            Get
                Return Attribute.IsDefined(_proprieta, GetType(AggregatedAttribute))
            End Get
        End Property
        Public Function GetValue(ByVal theObject As Object) As Object
            Return _proprieta.GetValue(theObject, Nothing)
        End Function
    End Class

End Namespace
