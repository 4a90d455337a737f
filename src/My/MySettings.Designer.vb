Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Public NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1024")>
        Public Property Fensterbreite() As Integer
            Get
                Return CType(Me("Fensterbreite"), Integer)
            End Get
            Set(value As Integer)
                Me("Fensterbreite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("768")>
        Public Property Fensterhoehe() As Integer
            Get
                Return CType(Me("Fensterhoehe"), Integer)
            End Get
            Set(value As Integer)
                Me("Fensterhoehe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property FensterPosTop() As Integer
            Get
                Return CType(Me("FensterPosTop"), Integer)
            End Get
            Set(value As Integer)
                Me("FensterPosTop") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property FensterPosLeft() As Integer
            Get
                Return CType(Me("FensterPosLeft"), Integer)
            End Get
            Set(value As Integer)
                Me("FensterPosLeft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ObsaLio_Datenverzeichnis() As String
            Get
                Return CType(Me("ObsaLio_Datenverzeichnis"), String)
            End Get
            Set(value As String)
                Me("ObsaLio_Datenverzeichnis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Programmseriennummer() As String
            Get
                Return CType(Me("Programmseriennummer"), String)
            End Get
            Set(value As String)
                Me("Programmseriennummer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("10")>
        Public Property Steuersatz1() As Double
            Get
                Return CType(Me("Steuersatz1"), Double)
            End Get
            Set(value As Double)
                Me("Steuersatz1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public Property Steuersatz2() As Double
            Get
                Return CType(Me("Steuersatz2"), Double)
            End Get
            Set(value As Double)
                Me("Steuersatz2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Steuersatz3() As Double
            Get
                Return CType(Me("Steuersatz3"), Double)
            End Get
            Set(value As Double)
                Me("Steuersatz3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("13")>
        Public Property Steuersatz4() As Double
            Get
                Return CType(Me("Steuersatz4"), Double)
            End Get
            Set(value As Double)
                Me("Steuersatz4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property NettoAufRechnung() As Boolean
            Get
                Return CType(Me("NettoAufRechnung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("NettoAufRechnung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property nichtbeendet() As Boolean
            Get
                Return CType(Me("nichtbeendet"), Boolean)
            End Get
            Set(value As Boolean)
                Me("nichtbeendet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("201")>
        Public Property MaxBedienerAnzahlEver() As Integer
            Get
                Return CType(Me("MaxBedienerAnzahlEver"), Integer)
            End Get
            Set(value As Integer)
                Me("MaxBedienerAnzahlEver") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Belegdruck() As Boolean
            Get
                Return CType(Me("Belegdruck"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Belegdruck") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BackupOrdner() As String
            Get
                Return CType(Me("BackupOrdner"), String)
            End Get
            Set(value As String)
                Me("BackupOrdner") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("00:00:00")>
        Public Property BackupZeit() As String
            Get
                Return CType(Me("BackupZeit"), String)
            End Get
            Set(value As String)
                Me("BackupZeit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("60")>
        Public Property BackupInaktivitaetsMinuten() As Integer
            Get
                Return CType(Me("BackupInaktivitaetsMinuten"), Integer)
            End Get
            Set(value As Integer)
                Me("BackupInaktivitaetsMinuten") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BackupArt() As Integer
            Get
                Return CType(Me("BackupArt"), Integer)
            End Get
            Set(value As Integer)
                Me("BackupArt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Preis 2")>
        Public Property PreisBezeichnung2() As String
            Get
                Return CType(Me("PreisBezeichnung2"), String)
            End Get
            Set(value As String)
                Me("PreisBezeichnung2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Preis 3")>
        Public Property PreisBezeichnung3() As String
            Get
                Return CType(Me("PreisBezeichnung3"), String)
            End Get
            Set(value As String)
                Me("PreisBezeichnung3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Preis 4")>
        Public Property PreisBezeichnung4() As String
            Get
                Return CType(Me("PreisBezeichnung4"), String)
            End Get
            Set(value As String)
                Me("PreisBezeichnung4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Preis 5")>
        Public Property PreisBezeichnung5() As String
            Get
                Return CType(Me("PreisBezeichnung5"), String)
            End Get
            Set(value As String)
                Me("PreisBezeichnung5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TouchLayout() As String
            Get
                Return CType(Me("TouchLayout"), String)
            End Get
            Set(value As String)
                Me("TouchLayout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Touchlayout Set Standard")>
        Public Property TouchLayoutName() As String
            Get
                Return CType(Me("TouchLayoutName"), String)
            End Get
            Set(value As String)
                Me("TouchLayoutName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Herzlich Willkommen")>
        Public Property KundenDisplayZeile1() As String
            Get
                Return CType(Me("KundenDisplayZeile1"), String)
            End Get
            Set(value As String)
                Me("KundenDisplayZeile1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("in unserem Hause!")>
        Public Property KundenDisplayZeile2() As String
            Get
                Return CType(Me("KundenDisplayZeile2"), String)
            End Get
            Set(value As String)
                Me("KundenDisplayZeile2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property KundenDisplayComPort() As String
            Get
                Return CType(Me("KundenDisplayComPort"), String)
            End Get
            Set(value As String)
                Me("KundenDisplayComPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KundenDisplayArt() As Integer
            Get
                Return CType(Me("KundenDisplayArt"), Integer)
            End Get
            Set(value As Integer)
                Me("KundenDisplayArt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property KundenDisplayAktiv() As Boolean
            Get
                Return CType(Me("KundenDisplayAktiv"), Boolean)
            End Get
            Set(value As Boolean)
                Me("KundenDisplayAktiv") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Benutzeranmeldungerforderlich() As Boolean
            Get
                Return CType(Me("Benutzeranmeldungerforderlich"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Benutzeranmeldungerforderlich") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Tischanmeldungerforderlich() As Boolean
            Get
                Return CType(Me("Tischanmeldungerforderlich"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Tischanmeldungerforderlich") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Station_1")>
        Public Property Stationskennung() As String
            Get
                Return CType(Me("Stationskennung"), String)
            End Get
            Set(value As String)
                Me("Stationskennung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("EUR")>
        Public Property Waehrungskuerzel() As String
            Get
                Return CType(Me("Waehrungskuerzel"), String)
            End Get
            Set(value As String)
                Me("Waehrungskuerzel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property KassenLadeAktiv() As Boolean
            Get
                Return CType(Me("KassenLadeAktiv"), Boolean)
            End Get
            Set(value As Boolean)
                Me("KassenLadeAktiv") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KassenLadeTyp() As Integer
            Get
                Return CType(Me("KassenLadeTyp"), Integer)
            End Get
            Set(value As Integer)
                Me("KassenLadeTyp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property KassenLadePort() As String
            Get
                Return CType(Me("KassenLadePort"), String)
            End Get
            Set(value As String)
                Me("KassenLadePort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property KassenLadeDrucker() As String
            Get
                Return CType(Me("KassenLadeDrucker"), String)
            End Get
            Set(value As String)
                Me("KassenLadeDrucker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SchluesselAbziehenIgnorieren() As Boolean
            Get
                Return CType(Me("SchluesselAbziehenIgnorieren"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SchluesselAbziehenIgnorieren") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property Modifizieren_left() As Integer
            Get
                Return CType(Me("Modifizieren_left"), Integer)
            End Get
            Set(value As Integer)
                Me("Modifizieren_left") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property Modifizieren_top() As Integer
            Get
                Return CType(Me("Modifizieren_top"), Integer)
            End Get
            Set(value As Integer)
                Me("Modifizieren_top") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property NullMengenAusblenden() As Boolean
            Get
                Return CType(Me("NullMengenAusblenden"), Boolean)
            End Get
            Set(value As Boolean)
                Me("NullMengenAusblenden") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property NachPersonenanzahlFragen() As Boolean
            Get
                Return CType(Me("NachPersonenanzahlFragen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("NachPersonenanzahlFragen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AusgabenummerZeigen() As Boolean
            Get
                Return CType(Me("AusgabenummerZeigen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AusgabenummerZeigen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property AusgabenummerPrefix() As String
            Get
                Return CType(Me("AusgabenummerPrefix"), String)
            End Get
            Set(value As String)
                Me("AusgabenummerPrefix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property Ausgabenummer() As Integer
            Get
                Return CType(Me("Ausgabenummer"), Integer)
            End Get
            Set(value As Integer)
                Me("Ausgabenummer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Artikelsortierung() As Boolean
            Get
                Return CType(Me("Artikelsortierung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Artikelsortierung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("199")>
        Public Property SplittEbene() As Integer
            Get
                Return CType(Me("SplittEbene"), Integer)
            End Get
            Set(value As Integer)
                Me("SplittEbene") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property SplittBereich() As Integer
            Get
                Return CType(Me("SplittBereich"), Integer)
            End Get
            Set(value As Integer)
                Me("SplittBereich") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Lagerstandswarnung() As Integer
            Get
                Return CType(Me("Lagerstandswarnung"), Integer)
            End Get
            Set(value As Integer)
                Me("Lagerstandswarnung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property GanzZahligePunkte() As Boolean
            Get
                Return CType(Me("GanzZahligePunkte"), Boolean)
            End Get
            Set(value As Boolean)
                Me("GanzZahligePunkte") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SchluesselAbziehCodeIndividuell() As String
            Get
                Return CType(Me("SchluesselAbziehCodeIndividuell"), String)
            End Get
            Set(value As String)
                Me("SchluesselAbziehCodeIndividuell") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("199")>
        Public Property AufladenEbene() As Integer
            Get
                Return CType(Me("AufladenEbene"), Integer)
            End Get
            Set(value As Integer)
                Me("AufladenEbene") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property AufladenBereich() As Integer
            Get
                Return CType(Me("AufladenBereich"), Integer)
            End Get
            Set(value As Integer)
                Me("AufladenBereich") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("15")>
        Public Property TischInaktivitaetsZeit() As Integer
            Get
                Return CType(Me("TischInaktivitaetsZeit"), Integer)
            End Get
            Set(value As Integer)
                Me("TischInaktivitaetsZeit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("255, 128, 255")>
        Public Property TischInaktivitaetsFarbe() As Global.System.Drawing.Color
            Get
                Return CType(Me("TischInaktivitaetsFarbe"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("TischInaktivitaetsFarbe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ListModusFill() As Boolean
            Get
                Return CType(Me("ListModusFill"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ListModusFill") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Revierzwangwarnung() As Boolean
            Get
                Return CType(Me("Revierzwangwarnung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Revierzwangwarnung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("00:00")>
        Public Property TagesEnde() As String
            Get
                Return CType(Me("TagesEnde"), String)
            End Get
            Set(value As String)
                Me("TagesEnde") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TagAbDrucker() As String
            Get
                Return CType(Me("TagAbDrucker"), String)
            End Get
            Set(value As String)
                Me("TagAbDrucker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TagAbDruckerA4() As String
            Get
                Return CType(Me("TagAbDruckerA4"), String)
            End Get
            Set(value As String)
                Me("TagAbDruckerA4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TagAbDruckerBon() As String
            Get
                Return CType(Me("TagAbDruckerBon"), String)
            End Get
            Set(value As String)
                Me("TagAbDruckerBon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property BerichtIstBonDrucker() As Boolean
            Get
                Return CType(Me("BerichtIstBonDrucker"), Boolean)
            End Get
            Set(value As Boolean)
                Me("BerichtIstBonDrucker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_1() As Boolean
            Get
                Return CType(Me("D_1"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_2() As Boolean
            Get
                Return CType(Me("D_2"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_3() As Boolean
            Get
                Return CType(Me("D_3"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_4() As Boolean
            Get
                Return CType(Me("D_4"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_5() As Boolean
            Get
                Return CType(Me("D_5"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_6() As Boolean
            Get
                Return CType(Me("D_6"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_7() As Boolean
            Get
                Return CType(Me("D_7"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_8() As Boolean
            Get
                Return CType(Me("D_8"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_9() As Boolean
            Get
                Return CType(Me("D_9"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_10() As Boolean
            Get
                Return CType(Me("D_10"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_10") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_11() As Boolean
            Get
                Return CType(Me("D_11"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_11") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_12() As Boolean
            Get
                Return CType(Me("D_12"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_12") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_13() As Boolean
            Get
                Return CType(Me("D_13"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_13") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property D_Zusatztitel() As String
            Get
                Return CType(Me("D_Zusatztitel"), String)
            End Get
            Set(value As String)
                Me("D_Zusatztitel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property D_14() As Boolean
            Get
                Return CType(Me("D_14"), Boolean)
            End Get
            Set(value As Boolean)
                Me("D_14") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Tab")>
        Public Property CSVTrennzeichen() As String
            Get
                Return CType(Me("CSVTrennzeichen"), String)
            End Get
            Set(value As String)
                Me("CSVTrennzeichen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property WindowMaxHeight() As Integer
            Get
                Return CType(Me("WindowMaxHeight"), Integer)
            End Get
            Set(value As Integer)
                Me("WindowMaxHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property WindowMaxWidth() As Integer
            Get
                Return CType(Me("WindowMaxWidth"), Integer)
            End Get
            Set(value As Integer)
                Me("WindowMaxWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Hotelsoftwareanbindung() As Boolean
            Get
                Return CType(Me("Hotelsoftwareanbindung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Hotelsoftwareanbindung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property HotelsoftwareSyncPfad() As String
            Get
                Return CType(Me("HotelsoftwareSyncPfad"), String)
            End Get
            Set(value As String)
                Me("HotelsoftwareSyncPfad") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property HotelsoftwareSchnittstellenArt() As String
            Get
                Return CType(Me("HotelsoftwareSchnittstellenArt"), String)
            End Get
            Set(value As String)
                Me("HotelsoftwareSchnittstellenArt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("21")>
        Public Property EANPreisPraefix() As String
            Get
                Return CType(Me("EANPreisPraefix"), String)
            End Get
            Set(value As String)
                Me("EANPreisPraefix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("22")>
        Public Property EANGewichtPraefix() As String
            Get
                Return CType(Me("EANGewichtPraefix"), String)
            End Get
            Set(value As String)
                Me("EANGewichtPraefix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("28")>
        Public Property EANMengePraefix() As String
            Get
                Return CType(Me("EANMengePraefix"), String)
            End Get
            Set(value As String)
                Me("EANMengePraefix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EANPreis4() As Boolean
            Get
                Return CType(Me("EANPreis4"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EANPreis4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EANGewicht4() As Boolean
            Get
                Return CType(Me("EANGewicht4"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EANGewicht4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EANMenge4() As Boolean
            Get
                Return CType(Me("EANMenge4"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EANMenge4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PDFExtern() As Boolean
            Get
                Return CType(Me("PDFExtern"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PDFExtern") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property AutomatischerXMLExport() As Boolean
            Get
                Return CType(Me("AutomatischerXMLExport"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutomatischerXMLExport") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Artikelumsaetze() As Boolean
            Get
                Return CType(Me("Export_Artikelumsaetze"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Artikelumsaetze") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Rechnungen() As Boolean
            Get
                Return CType(Me("Export_Rechnungen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Rechnungen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Tagab() As Boolean
            Get
                Return CType(Me("Export_Tagab"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Tagab") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Periode() As Boolean
            Get
                Return CType(Me("Export_Periode"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Periode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Protokoll() As Boolean
            Get
                Return CType(Me("Export_Protokoll"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Protokoll") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Artikelstamm() As Boolean
            Get
                Return CType(Me("Export_Artikelstamm"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Artikelstamm") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Kundendatenbank() As Boolean
            Get
                Return CType(Me("Export_Kundendatenbank"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Kundendatenbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Schankanlagenprotokoll() As Boolean
            Get
                Return CType(Me("Export_Schankanlagenprotokoll"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Schankanlagenprotokoll") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ExportPfad() As String
            Get
                Return CType(Me("ExportPfad"), String)
            End Get
            Set(value As String)
                Me("ExportPfad") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ExportModus() As Integer
            Get
                Return CType(Me("ExportModus"), Integer)
            End Get
            Set(value As Integer)
                Me("ExportModus") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ExportCounter() As Integer
            Get
                Return CType(Me("ExportCounter"), Integer)
            End Get
            Set(value As Integer)
                Me("ExportCounter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SpoolerCheck() As Boolean
            Get
                Return CType(Me("SpoolerCheck"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SpoolerCheck") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AutomatischerWiedereinstieg() As Boolean
            Get
                Return CType(Me("AutomatischerWiedereinstieg"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutomatischerWiedereinstieg") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property TischnNummernOffsetHandelsModus() As Integer
            Get
                Return CType(Me("TischnNummernOffsetHandelsModus"), Integer)
            End Get
            Set(value As Integer)
                Me("TischnNummernOffsetHandelsModus") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Etikettendrucker() As String
            Get
                Return CType(Me("Etikettendrucker"), String)
            End Get
            Set(value As String)
                Me("Etikettendrucker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Etikettenformular 1")>
        Public Property Etikette() As String
            Get
                Return CType(Me("Etikette"), String)
            End Get
            Set(value As String)
                Me("Etikette") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0.2")>
        Public Property EtikettLinkerRand() As Double
            Get
                Return CType(Me("EtikettLinkerRand"), Double)
            End Get
            Set(value As Double)
                Me("EtikettLinkerRand") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("5.7")>
        Public Property EtikettBreite() As Double
            Get
                Return CType(Me("EtikettBreite"), Double)
            End Get
            Set(value As Double)
                Me("EtikettBreite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0.2")>
        Public Property EtikettObererRand() As Double
            Get
                Return CType(Me("EtikettObererRand"), Double)
            End Get
            Set(value As Double)
                Me("EtikettObererRand") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Gutscheine() As Boolean
            Get
                Return CType(Me("Export_Gutscheine"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Gutscheine") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Zeiterfassung() As Boolean
            Get
                Return CType(Me("Export_Zeiterfassung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Zeiterfassung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PDAFormErweitert() As Boolean
            Get
                Return CType(Me("PDAFormErweitert"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PDAFormErweitert") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SpoolerCheckImGange() As Boolean
            Get
                Return CType(Me("SpoolerCheckImGange"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SpoolerCheckImGange") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property FTPServer() As String
            Get
                Return CType(Me("FTPServer"), String)
            End Get
            Set(value As String)
                Me("FTPServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property FTPBenutzer() As String
            Get
                Return CType(Me("FTPBenutzer"), String)
            End Get
            Set(value As String)
                Me("FTPBenutzer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property FTPPasswort() As String
            Get
                Return CType(Me("FTPPasswort"), String)
            End Get
            Set(value As String)
                Me("FTPPasswort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ShopURL() As String
            Get
                Return CType(Me("ShopURL"), String)
            End Get
            Set(value As String)
                Me("ShopURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ArtikelKumuliertSenden() As Boolean
            Get
                Return CType(Me("ArtikelKumuliertSenden"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ArtikelKumuliertSenden") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ZahlenBlockFixiert() As Boolean
            Get
                Return CType(Me("ZahlenBlockFixiert"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ZahlenBlockFixiert") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ImmerNurEinArtikel() As Boolean
            Get
                Return CType(Me("ImmerNurEinArtikel"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ImmerNurEinArtikel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
          Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
          Global.System.Configuration.DefaultSettingValueAttribute("Silver")>
        Public Property TouchTastenFarbe() As Global.System.Drawing.Color
            Get
                Return CType(Me("TouchTastenFarbe"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("TouchTastenFarbe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("199")>
        Public Property Ebene28() As Integer
            Get
                Return CType(Me("Ebene28"), Integer)
            End Get
            Set(value As Integer)
                Me("Ebene28") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property NachInfodruckAussteigen() As Boolean
            Get
                Return CType(Me("NachInfodruckAussteigen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("NachInfodruckAussteigen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property InfoArtikelAddieren() As Boolean
            Get
                Return CType(Me("InfoArtikelAddieren"), Boolean)
            End Get
            Set(value As Boolean)
                Me("InfoArtikelAddieren") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property KassenNrPrefixAusgabe() As Integer
            Get
                Return CType(Me("KassenNrPrefixAusgabe"), Integer)
            End Get
            Set(value As Integer)
                Me("KassenNrPrefixAusgabe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property MSKeyboard() As Boolean
            Get
                Return CType(Me("MSKeyboard"), Boolean)
            End Get
            Set(value As Boolean)
                Me("MSKeyboard") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property LizenzAutomatischOnlinePruefen() As Boolean
            Get
                Return CType(Me("LizenzAutomatischOnlinePruefen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("LizenzAutomatischOnlinePruefen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ModifikationenInHandelskasse() As Boolean
            Get
                Return CType(Me("ModifikationenInHandelskasse"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ModifikationenInHandelskasse") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Zweitwaehrungaktiv() As Boolean
            Get
                Return CType(Me("Zweitwaehrungaktiv"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Zweitwaehrungaktiv") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ZweitwaehrungKuerzel() As String
            Get
                Return CType(Me("ZweitwaehrungKuerzel"), String)
            End Get
            Set(value As String)
                Me("ZweitwaehrungKuerzel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property ZweitwaehrungFaktor() As Double
            Get
                Return CType(Me("ZweitwaehrungFaktor"), Double)
            End Get
            Set(value As Double)
                Me("ZweitwaehrungFaktor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Beendenberechtigung() As Boolean
            Get
                Return CType(Me("Beendenberechtigung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Beendenberechtigung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Stornogrund() As Boolean
            Get
                Return CType(Me("Stornogrund"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Stornogrund") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TelefonAufA4() As Boolean
            Get
                Return CType(Me("TelefonAufA4"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TelefonAufA4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ImportDatei() As String
            Get
                Return CType(Me("ImportDatei"), String)
            End Get
            Set(value As String)
                Me("ImportDatei") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Gutscheininfo() As Boolean
            Get
                Return CType(Me("Gutscheininfo"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Gutscheininfo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property MinusPositionStreichen() As Boolean
            Get
                Return CType(Me("MinusPositionStreichen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("MinusPositionStreichen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property NullPreisInfoartikelNichtdrucken() As Boolean
            Get
                Return CType(Me("NullPreisInfoartikelNichtdrucken"), Boolean)
            End Get
            Set(value As Boolean)
                Me("NullPreisInfoartikelNichtdrucken") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property BackofficeKeinePruefung() As Boolean
            Get
                Return CType(Me("BackofficeKeinePruefung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("BackofficeKeinePruefung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property NullPreisArtikelNichtdrucken() As Boolean
            Get
                Return CType(Me("NullPreisArtikelNichtdrucken"), Boolean)
            End Get
            Set(value As Boolean)
                Me("NullPreisArtikelNichtdrucken") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property KeineNegativMengen() As Boolean
            Get
                Return CType(Me("KeineNegativMengen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("KeineNegativMengen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("TorleVia Easy Handelskasse")>
        Public Property HandelsModusTitel() As String
            Get
                Return CType(Me("HandelsModusTitel"), String)
            End Get
            Set(value As String)
                Me("HandelsModusTitel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("©2015 torlevia.example")>
        Public Property HandelsModusUnterTitel() As String
            Get
                Return CType(Me("HandelsModusUnterTitel"), String)
            End Get
            Set(value As String)
                Me("HandelsModusUnterTitel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Belegerteilungspflicht() As Boolean
            Get
                Return CType(Me("Belegerteilungspflicht"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Belegerteilungspflicht") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EFSTA_active() As Boolean
            Get
                Return CType(Me("EFSTA_active"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EFSTA_active") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EFSTA_host() As String
            Get
                Return CType(Me("EFSTA_host"), String)
            End Get
            Set(value As String)
                Me("EFSTA_host") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("5618")>
        Public Property EFSTA_Port() As String
            Get
                Return CType(Me("EFSTA_Port"), String)
            End Get
            Set(value As String)
                Me("EFSTA_Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property EFSTA_Kassennummer() As String
            Get
                Return CType(Me("EFSTA_Kassennummer"), String)
            End Get
            Set(value As String)
                Me("EFSTA_Kassennummer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property FiskalnummerAlsBarcode() As Boolean
            Get
                Return CType(Me("FiskalnummerAlsBarcode"), Boolean)
            End Get
            Set(value As Boolean)
                Me("FiskalnummerAlsBarcode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EFSTA_StatusFensterAnzeigen() As Boolean
            Get
                Return CType(Me("EFSTA_StatusFensterAnzeigen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EFSTA_StatusFensterAnzeigen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("GreenYellow")>
        Public Property FerndisplayFarbe4() As Global.System.Drawing.Color
            Get
                Return CType(Me("FerndisplayFarbe4"), Global.System.Drawing.Color)
            End Get
            Set(value As Global.System.Drawing.Color)
                Me("FerndisplayFarbe4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Text für Garderobenbon hier eingeben")>
        Public Property GarderobenText() As String
            Get
                Return CType(Me("GarderobenText"), String)
            End Get
            Set(value As String)
                Me("GarderobenText") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Garderobentextandrucken() As Boolean
            Get
                Return CType(Me("Garderobentextandrucken"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Garderobentextandrucken") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EFSTA_IP() As String
            Get
                Return CType(Me("EFSTA_IP"), String)
            End Get
            Set(value As String)
                Me("EFSTA_IP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EFSTA_QRCode() As Boolean
            Get
                Return CType(Me("EFSTA_QRCode"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EFSTA_QRCode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property FTPHostOrdner() As String
            Get
                Return CType(Me("FTPHostOrdner"), String)
            End Get
            Set(value As String)
                Me("FTPHostOrdner") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property OffeneTischeAmTagesabschluss() As Boolean
            Get
                Return CType(Me("OffeneTischeAmTagesabschluss"), Boolean)
            End Get
            Set(value As Boolean)
                Me("OffeneTischeAmTagesabschluss") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailAbsender() As String
            Get
                Return CType(Me("EmailAbsender"), String)
            End Get
            Set(value As String)
                Me("EmailAbsender") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailEmpfaenger() As String
            Get
                Return CType(Me("EmailEmpfaenger"), String)
            End Get
            Set(value As String)
                Me("EmailEmpfaenger") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailCC() As String
            Get
                Return CType(Me("EmailCC"), String)
            End Get
            Set(value As String)
                Me("EmailCC") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailBCC() As String
            Get
                Return CType(Me("EmailBCC"), String)
            End Get
            Set(value As String)
                Me("EmailBCC") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailSMTPServer() As String
            Get
                Return CType(Me("EmailSMTPServer"), String)
            End Get
            Set(value As String)
                Me("EmailSMTPServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailSMTPPort() As String
            Get
                Return CType(Me("EmailSMTPPort"), String)
            End Get
            Set(value As String)
                Me("EmailSMTPPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EmailSSL() As Boolean
            Get
                Return CType(Me("EmailSSL"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EmailSSL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailLogin() As String
            Get
                Return CType(Me("EmailLogin"), String)
            End Get
            Set(value As String)
                Me("EmailLogin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property EmailPasswort() As String
            Get
                Return CType(Me("EmailPasswort"), String)
            End Get
            Set(value As String)
                Me("EmailPasswort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EmailAktiv() As Boolean
            Get
                Return CType(Me("EmailAktiv"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EmailAktiv") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EmailBerichte() As Boolean
            Get
                Return CType(Me("EmailBerichte"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EmailBerichte") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property Terminplanermodus() As Integer
            Get
                Return CType(Me("Terminplanermodus"), Integer)
            End Get
            Set(value As Integer)
                Me("Terminplanermodus") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PreisReduktinenZeigen() As Boolean
            Get
                Return CType(Me("PreisReduktinenZeigen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PreisReduktinenZeigen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property AlleReduziertenPreiseZeigen() As Boolean
            Get
                Return CType(Me("AlleReduziertenPreiseZeigen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AlleReduziertenPreiseZeigen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property DatensicherungNachAbschluss() As Boolean
            Get
                Return CType(Me("DatensicherungNachAbschluss"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DatensicherungNachAbschluss") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DatensicherungsPfad() As String
            Get
                Return CType(Me("DatensicherungsPfad"), String)
            End Get
            Set(value As String)
                Me("DatensicherungsPfad") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Verdana")>
        Public Property StandardSchriftartName() As String
            Get
                Return CType(Me("StandardSchriftartName"), String)
            End Get
            Set(value As String)
                Me("StandardSchriftartName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("10")>
        Public Property StandardSchriftartGroesse() As Integer
            Get
                Return CType(Me("StandardSchriftartGroesse"), Integer)
            End Get
            Set(value As Integer)
                Me("StandardSchriftartGroesse") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property StandardSchriftartBold() As Boolean
            Get
                Return CType(Me("StandardSchriftartBold"), Boolean)
            End Get
            Set(value As Boolean)
                Me("StandardSchriftartBold") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Kundenfreifeld() As Boolean
            Get
                Return CType(Me("Kundenfreifeld"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Kundenfreifeld") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property KeineTastatur() As Boolean
            Get
                Return CType(Me("KeineTastatur"), Boolean)
            End Get
            Set(value As Boolean)
                Me("KeineTastatur") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Systemzeitpruefung() As Boolean
            Get
                Return CType(Me("Systemzeitpruefung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Systemzeitpruefung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Efsta() As Boolean
            Get
                Return CType(Me("Export_Efsta"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Efsta") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AlleReduziertenProzenteZeigen() As Boolean
            Get
                Return CType(Me("AlleReduziertenProzenteZeigen"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AlleReduziertenProzenteZeigen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("50")>
        Public Property ProzenteZuletztVerwendet() As Double
            Get
                Return CType(Me("ProzenteZuletztVerwendet"), Double)
            End Get
            Set(value As Double)
                Me("ProzenteZuletztVerwendet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("255")>
        Public Property MaxZeichenAmBericht() As Integer
            Get
                Return CType(Me("MaxZeichenAmBericht"), Integer)
            End Get
            Set(value As Integer)
                Me("MaxZeichenAmBericht") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Strichliert() As Boolean
            Get
                Return CType(Me("Strichliert"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Strichliert") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ArtikelGruppeFuerAufladung() As Integer
            Get
                Return CType(Me("ArtikelGruppeFuerAufladung"), Integer)
            End Get
            Set(value As Integer)
                Me("ArtikelGruppeFuerAufladung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Funktionsebeneautomatischaktualisieren() As Boolean
            Get
                Return CType(Me("Funktionsebeneautomatischaktualisieren"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Funktionsebeneautomatischaktualisieren") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TabletLizenz() As String
            Get
                Return CType(Me("TabletLizenz"), String)
            End Get
            Set(value As String)
                Me("TabletLizenz") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property AnzahlTabletLizenzen() As Integer
            Get
                Return CType(Me("AnzahlTabletLizenzen"), Integer)
            End Get
            Set(value As Integer)
                Me("AnzahlTabletLizenzen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property KeineArtikelAufPeriodischemBericht() As Boolean
            Get
                Return CType(Me("KeineArtikelAufPeriodischemBericht"), Boolean)
            End Get
            Set(value As Boolean)
                Me("KeineArtikelAufPeriodischemBericht") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TestSignaturBeiProgrammstart() As Boolean
            Get
                Return CType(Me("TestSignaturBeiProgrammstart"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TestSignaturBeiProgrammstart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BuchenListViewSpalte0() As Integer
            Get
                Return CType(Me("BuchenListViewSpalte0"), Integer)
            End Get
            Set(value As Integer)
                Me("BuchenListViewSpalte0") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("45")>
        Public Property BuchenListViewSpalte1() As Integer
            Get
                Return CType(Me("BuchenListViewSpalte1"), Integer)
            End Get
            Set(value As Integer)
                Me("BuchenListViewSpalte1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("130")>
        Public Property BuchenListViewSpalte2() As Integer
            Get
                Return CType(Me("BuchenListViewSpalte2"), Integer)
            End Get
            Set(value As Integer)
                Me("BuchenListViewSpalte2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("38")>
        Public Property BuchenListViewSpalte3() As Integer
            Get
                Return CType(Me("BuchenListViewSpalte3"), Integer)
            End Get
            Set(value As Integer)
                Me("BuchenListViewSpalte3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("58")>
        Public Property BuchenListViewSpalte4() As Integer
            Get
                Return CType(Me("BuchenListViewSpalte4"), Integer)
            End Get
            Set(value As Integer)
                Me("BuchenListViewSpalte4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("9")>
        Public Property BuchenListViewFontSize() As Integer
            Get
                Return CType(Me("BuchenListViewFontSize"), Integer)
            End Get
            Set(value As Integer)
                Me("BuchenListViewFontSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property USBReconnect() As Boolean
            Get
                Return CType(Me("USBReconnect"), Boolean)
            End Get
            Set(value As Boolean)
                Me("USBReconnect") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AutomatischUSBReconnect() As Boolean
            Get
                Return CType(Me("AutomatischUSBReconnect"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AutomatischUSBReconnect") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Export_Lagerzugaenge() As Boolean
            Get
                Return CType(Me("Export_Lagerzugaenge"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Export_Lagerzugaenge") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property sound() As Integer
            Get
                Return CType(Me("sound"), Integer)
            End Get
            Set(value As Integer)
                Me("sound") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ArtikelSucheSortierung() As Boolean
            Get
                Return CType(Me("ArtikelSucheSortierung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ArtikelSucheSortierung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EFSTASperre() As Boolean
            Get
                Return CType(Me("EFSTASperre"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EFSTASperre") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property StornoListeAmTagesabschluss() As Boolean
            Get
                Return CType(Me("StornoListeAmTagesabschluss"), Boolean)
            End Get
            Set(value As Boolean)
                Me("StornoListeAmTagesabschluss") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("3")>
        Public Property QRCodeSize() As Integer
            Get
                Return CType(Me("QRCodeSize"), Integer)
            End Get
            Set(value As Integer)
                Me("QRCodeSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property OfflineCounter() As Integer
            Get
                Return CType(Me("OfflineCounter"), Integer)
            End Get
            Set(value As Integer)
                Me("OfflineCounter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
        Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
        Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Barcodewarnung() As Boolean
            Get
                Return CType(Me("Barcodewarnung"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Barcodewarnung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
        Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
        Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ZeigeGesamtPreis() As Boolean
            Get
                Return CType(Me("ZeigeGesamtPreis"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ZeigeGesamtPreis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Rechnungsvorschau() As Boolean
            Get
                Return CType(Me("Rechnungsvorschau"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Rechnungsvorschau") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Schlusstext() As String
            Get
                Return CType(Me("Schlusstext"), String)
            End Get
            Set(value As String)
                Me("Schlusstext") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ZeigeDruckerPorts() As Boolean
            Get
                Return CType(Me("ZeigeDruckerPorts"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ZeigeDruckerPorts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Rechnungsdrucker() As String
            Get
                Return CType(Me("Rechnungsdrucker"), String)
            End Get
            Set(value As String)
                Me("Rechnungsdrucker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property RechnungsdruckerIstA4() As Boolean
            Get
                Return CType(Me("RechnungsdruckerIstA4"), Boolean)
            End Get
            Set(value As Boolean)
                Me("RechnungsdruckerIstA4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property RechnungsXOffset() As Double
            Get
                Return CType(Me("RechnungsXOffset"), Double)
            End Get
            Set(value As Double)
                Me("RechnungsXOffset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BerichteXOffset() As Double
            Get
                Return CType(Me("BerichteXOffset"), Double)
            End Get
            Set(value As Double)
                Me("BerichteXOffset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TouchEnabled() As Boolean
            Get
                Return CType(Me("TouchEnabled"), Boolean)
            End Get
            Set(value As Boolean)
                Me("TouchEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Steuergeaendert() As Boolean
            Get
                Return CType(Me("Steuergeaendert"), Boolean)
            End Get
            Set(value As Boolean)
                Me("Steuergeaendert") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ZuletztVerwendeterSteuersatz() As Double
            Get
                Return CType(Me("ZuletztVerwendeterSteuersatz"), Double)
            End Get
            Set(value As Double)
                Me("ZuletztVerwendeterSteuersatz") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("BETA  1 (01.10.2014)")>
        Public Property ProduktVersion() As String
            Get
                Return CType(Me("ProduktVersion"), String)
            End Get
            Set(value As String)
                Me("ProduktVersion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property EinstellungenImportieren() As Boolean
            Get
                Return CType(Me("EinstellungenImportieren"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EinstellungenImportieren") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Fenstermodus() As Integer
            Get
                Return CType(Me("Fenstermodus"), Integer)
            End Get
            Set(value As Integer)
                Me("Fenstermodus") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GutscheinSteuerString() As String
            Get
                Return CType(Me("GutscheinSteuerString"), String)
            End Get
            Set(value As String)
                Me("GutscheinSteuerString") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property RabattSteuerString() As String
            Get
                Return CType(Me("RabattSteuerString"), String)
            End Get
            Set(value As String)
                Me("RabattSteuerString") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property PreiseEinblenden() As Boolean
            Get
                Return CType(Me("PreiseEinblenden"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PreiseEinblenden") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property StattRechnung() As String
            Get
                Return CType(Me("StattRechnung"), String)
            End Get
            Set(value As String)
                Me("StattRechnung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PROVersion() As String
            Get
                Return CType(Me("PROVersion"), String)
            End Get
            Set(value As String)
                Me("PROVersion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property KeinBelegUnter30() As Boolean
            Get
                Return CType(Me("KeinBelegUnter30"), Boolean)
            End Get
            Set(value As Boolean)
                Me("KeinBelegUnter30") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property EFSTA_STATE_AnzahlAusgefallen() As Integer
            Get
                Return CType(Me("EFSTA_STATE_AnzahlAusgefallen"), Integer)
            End Get
            Set(value As Integer)
                Me("EFSTA_STATE_AnzahlAusgefallen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>
        Public Property LetzteDatensicherung() As Date
            Get
                Return CType(Me("LetzteDatensicherung"), Date)
            End Get
            Set(value As Date)
                Me("LetzteDatensicherung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property EFSTA_STATE_AnzahlAusgefallenTotal() As Integer
            Get
                Return CType(Me("EFSTA_STATE_AnzahlAusgefallenTotal"), Integer)
            End Get
            Set(value As Integer)
                Me("EFSTA_STATE_AnzahlAusgefallenTotal") = value
            End Set
        End Property
    End Class
End Namespace
