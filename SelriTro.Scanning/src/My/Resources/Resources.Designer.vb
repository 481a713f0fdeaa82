Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SelriTro.Scanning.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a {0} {1} - {2} {3}.
        '''</summary>
        Friend ReadOnly Property Titolo_finestra() As String
            Get
                Return ResourceManager.GetString("Titolo_finestra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore di {0}, stato TWAIN: {1}.
        '''</summary>
        Friend ReadOnly Property Errore_apertura_scanner_state() As String
            Get
                Return ResourceManager.GetString("Errore_apertura_scanner_state", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a apertura dello scanner.
        '''</summary>
        Friend ReadOnly Property Apertura_dello_scanner() As String
            Get
                Return ResourceManager.GetString("Apertura_dello_scanner", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Informazioni.
        '''</summary>
        Friend ReadOnly Property Informazioni() As String
            Get
                Return ResourceManager.GetString("Informazioni", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scansiona in immagine.
        '''</summary>
        Friend ReadOnly Property Scansiona_in_immagine() As String
            Get
                Return ResourceManager.GetString("Scansiona_in_immagine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scansiona in pdf.
        '''</summary>
        Friend ReadOnly Property Scansiona_in_pdf() As String
            Get
                Return ResourceManager.GetString("Scansiona_in_pdf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Imposta scanner.
        '''</summary>
        Friend ReadOnly Property Imposta_scanner() As String
            Get
                Return ResourceManager.GetString("Imposta_scanner", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Guida.
        '''</summary>
        Friend ReadOnly Property Guida() As String
            Get
                Return ResourceManager.GetString("Guida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Chiudi.
        '''</summary>
        Friend ReadOnly Property Chiudi() As String
            Get
                Return ResourceManager.GetString("Chiudi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scansione.
        '''</summary>
        Friend ReadOnly Property Scansione() As String
            Get
                Return ResourceManager.GetString("Scansione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impostazioni.
        '''</summary>
        Friend ReadOnly Property Impostazioni() As String
            Get
                Return ResourceManager.GetString("Impostazioni", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Aiuto.
        '''</summary>
        Friend ReadOnly Property Aiuto() As String
            Get
                Return ResourceManager.GetString("Aiuto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Uscita.
        '''</summary>
        Friend ReadOnly Property Uscita() As String
            Get
                Return ResourceManager.GetString("Uscita", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esplora file.
        '''</summary>
        Friend ReadOnly Property EsploraFile() As String
            Get
                Return ResourceManager.GetString("EsploraFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esplora risorse.
        '''</summary>
        Friend ReadOnly Property Esplora_risorse() As String
            Get
                Return ResourceManager.GetString("Esplora_risorse", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Elenco file acquisiti.
        '''</summary>
        Friend ReadOnly Property Elenco_file_acquisiti() As String
            Get
                Return ResourceManager.GetString("Elenco_file_acquisiti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Pronto.
        '''</summary>
        Friend ReadOnly Property Pronto() As String
            Get
                Return ResourceManager.GetString("Pronto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Unisci Pdf.
        '''</summary>
        Friend ReadOnly Property UnisciPDF() As String
            Get
                Return ResourceManager.GetString("UnisciPDF", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dividi Pdf.
        '''</summary>
        Friend ReadOnly Property DividiPDF() As String
            Get
                Return ResourceManager.GetString("DividiPDF", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuovo elenco.
        '''</summary>
        Friend ReadOnly Property Nuovo_elenco() As String
            Get
                Return ResourceManager.GetString("Nuovo_elenco", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Sposta su.
        '''</summary>
        Friend ReadOnly Property Sposta_su() As String
            Get
                Return ResourceManager.GetString("Sposta_su", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Sposta giù.
        '''</summary>
        Friend ReadOnly Property Sposta_giu() As String
            Get
                Return ResourceManager.GetString("Sposta_giu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Cancella.
        '''</summary>
        Friend ReadOnly Property Cancella() As String
            Get
                Return ResourceManager.GetString("Cancella", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Salva pdf.
        '''</summary>
        Friend ReadOnly Property Salvapdf() As String
            Get
                Return ResourceManager.GetString("Salvapdf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dividi pdf.
        '''</summary>
        Friend ReadOnly Property Dividi_pdf() As String
            Get
                Return ResourceManager.GetString("Dividi_pdf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Estrai.
        '''</summary>
        Friend ReadOnly Property Estrai() As String
            Get
                Return ResourceManager.GetString("Estrai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Escludi.
        '''</summary>
        Friend ReadOnly Property Escludi() As String
            Get
                Return ResourceManager.GetString("Escludi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dividi il file dalla pagina.
        '''</summary>
        Friend ReadOnly Property Dividi_il_file_dalla_pagina() As String
            Get
                Return ResourceManager.GetString("Dividi_il_file_dalla_pagina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Estrai il file dalla pagina numero.
        '''</summary>
        Friend ReadOnly Property Estrai_il_file_dalla_pagina_numero() As String
            Get
                Return ResourceManager.GetString("Estrai_il_file_dalla_pagina_numero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Escludi il file dalla pagina numero alla pagina numero compresa.
        '''</summary>
        Friend ReadOnly Property Escludi_il_file_dalla_pagina_numero_alla_pagina_numero_compresa() As String
            Get
                Return ResourceManager.GetString("Escludi_il_file_dalla_pagina_numero_alla_pagina_numero_compresa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a inclusa.
        '''</summary>
        Friend ReadOnly Property inclusa() As String
            Get
                Return ResourceManager.GetString("inclusa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a alla.
        '''</summary>
        Friend ReadOnly Property alla() As String
            Get
                Return ResourceManager.GetString("alla", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Salva il file PDF.
        '''</summary>
        Friend ReadOnly Property Salva_il_file_PDF() As String
            Get
                Return ResourceManager.GetString("Salva_il_file_PDF", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
