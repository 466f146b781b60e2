Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AudioCDArchiv7.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Abbrechen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Abbrechen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Abbrechen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Abbrechen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Abbrechen_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Abbrechen_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ACA5_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACA5_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ACA6_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACA6_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Achtung_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Achtung_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Achtung_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Achtung_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ajax_loader_Indicator_Big() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ajax_loader_Indicator_Big", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ajax_loader_SmallIndicator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ajax_loader_SmallIndicator", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ajax_loader_Thickbox1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ajax_loader_Thickbox1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Aktivierung_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Aktivierung_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property amazon_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("amazon_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property amazon_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("amazon_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ansicht_FliessenderText_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ansicht_FliessenderText_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ansicht_SeitenLayout_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ansicht_SeitenLayout_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ansicht_Spalten_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ansicht_Spalten_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ansicht1_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ansicht1_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ansicht3_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ansicht3_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ansicht4_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ansicht4_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArchivierteCDs() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ArchivierteCDs", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Evvorio_124x34() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Evvorio_124x34", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Audio_CD_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Audio_CD_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Audio_CD_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Audio_CD_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Audio_CD_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Audio_CD_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Backup_64x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Backup_64x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Backward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Backward", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Beenden_24x18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Beenden_24x18", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG1_Meine_CDs_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG1_Meine_CDs_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG2_Bibliothek_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG2_Bibliothek_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG3_Jukebox_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG3_Jukebox_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG4_Windows_Media_Player_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG4_Windows_Media_Player_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG5_iTunes_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG5_iTunes_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG6_Geraete_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG6_Geraete_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bibliothek() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Bibliothek", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Bild_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bild_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Bild_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bild_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blank_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blank_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blatt_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blatt_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blatt_24_auf_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blatt_24_auf_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Brennen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Brennen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Brennen_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Brennen_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Brennen_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Brennen_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Brennen_Fertig_60() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Brennen_Fertig_60", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Broken_MusicFiles_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Broken_MusicFiles_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BrokenLink_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BrokenLink_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD_archivieren_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD_archivieren_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD_archivieren_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD_archivieren_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD_archivieren_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD_archivieren_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD_archivieren_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD_archivieren_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD_in_Huelle_50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD_in_Huelle_50", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD_mit_Note_150() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD_mit_Note_150", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD2_mit_Note_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD2_mit_Note_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckBox_checked_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBox_checked_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckBox_unchecked_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBox_unchecked_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Copy_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Copy_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CPU_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CPU_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Critical_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Critical_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cursor_aero() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cursor_aero", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cursor_Next() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cursor_Next", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cursor_Player() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cursor_Player", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cursor_Prev() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cursor_Prev", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cursor_Rating5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cursor_Rating5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cut_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cut_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cut_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cut_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Datenschutz_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Datenschutz_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DB_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DB_mit_Fragezeichen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_mit_Fragezeichen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DB_Verbinden_Lokal_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DB_Verbinden_Lokal_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DBVerbinden_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DBVerbinden_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Disk_Schwarz_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disk_Schwarz_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Disk_Schwarz_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disk_Schwarz_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Disk_Schwarz_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disk_Schwarz_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Disk_Schwarz_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disk_Schwarz_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Diskette_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Diskette_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DoppeltSuche_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DoppeltSuche_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DoppeltSuche_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DoppeltSuche_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DragDropHighlight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DragDropHighlight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dreieck_Gelb_Hoch_16x12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dreieck_Gelb_Hoch_16x12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dreieck_Gelb_Runter_16x12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dreieck_Gelb_Runter_16x12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dreieck_Hoch_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dreieck_Hoch_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dreieck_Hoch_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dreieck_Hoch_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dreieck_Runter_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dreieck_Runter_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dreieck_Runter_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dreieck_Runter_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DruckenExcel_50x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DruckenExcel_50x24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Drucker_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Drucker_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Drucker_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Drucker_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Drucker_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Drucker_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Drucker_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Drucker_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DruckerExceldoc_40x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DruckerExceldoc_40x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DruckerWord_40x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DruckerWord_40x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Einstellungen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Einstellungen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Einstellungen_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Einstellungen_161", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Einstellungen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Einstellungen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Einstellungen_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Einstellungen_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Eject2_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Eject2_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Entfernen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Entfernen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Entfernen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Entfernen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Equalizer_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Equalizer_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Equalizer_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Equalizer_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Equalizer_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Equalizer_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel2007_Sheet_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excel2007_Sheet_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel2007_Sheet_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excel2007_Sheet_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Extras_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Extras_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Extras2_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Extras2_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FarbMarkierung_Orange_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FarbMarkierung_Orange_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fehler_mit_Achtung_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fehler_mit_Achtung_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Festplatte_Win_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Festplatte_Win_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Filter_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Filter_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property First_Splash_Logo_256x128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("First_Splash_Logo_256x128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_germany_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_germany_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_uk_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_uk_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_usa_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_usa_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLG_FRAN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FLG_FRAN", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLG_GERM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FLG_GERM", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLG_UK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FLG_UK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLG_USA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FLG_USA", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_closed_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Folder_closed_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_open_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Folder_open_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_open_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Folder_open_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Forward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Forward", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FreeDB_Logo_68x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FreeDB_Logo_68x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GB_Logo_130x43() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GB_Logo_130x43", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Geraet_Angeschlossen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Geraet_Angeschlossen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Geraet_Bekannt_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Geraet_Bekannt_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Geraet_Erkannt_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Geraet_Erkannt_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Geraet_Loeschen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Geraet_Loeschen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Geraet_Loeschen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Geraet_Loeschen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Glas_Back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Glas_Back", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Glas_Back_Vertikal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Glas_Back_Vertikal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GrafikFormatieren_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GrafikFormatieren_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GrafikFormatieren_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GrafikFormatieren_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GridNodeCollapsed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridNodeCollapsed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GridNodeExpanded() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridNodeExpanded", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Haken_Blau() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Haken_Blau", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Haken_Gruen_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Haken_Gruen_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Haken_Gruen_Rund_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Haken_Gruen_Rund_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hardware_sicher_entfernen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hardware_sicher_entfernen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Haus1_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Haus1_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Header_Sort_ASC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header_Sort_ASC", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Header_Sort_DESC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header_Sort_DESC", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hilfe_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hilfe_161", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hilfe_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hilfe_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hilfe_zu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hilfe_zu_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hochformat_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hochformat_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HTML_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HTML_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IE7Refresh_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IE7Refresh_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inet_Musik_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inet_Musik_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inet_Musik_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inet_Musik_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inet_Suche_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inet_Suche_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inet_Suche_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inet_Suche_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inet_Suche_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inet_Suche_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Inet_Verbinden_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inet_Verbinden_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Info_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Info_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Info_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property iphone_3g_black_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iphone_3g_black_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_24_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_24_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_32_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_32_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_32_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_32_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_48_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_48_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_48_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_48_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPhone_als_Icon_Neu_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPhone_als_Icon_Neu_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPod_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPod_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPod_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPod_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPod_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPod_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPod_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPod_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iPod_Neu_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iPod_Neu_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property iTunes_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_24_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_24_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_32_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_32_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_32_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_32_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_48_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_48_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_48_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_48_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_Device_Options_de() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_Device_Options_de", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_Device_Options_en() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_Device_Options_en", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_Geraet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_Geraet", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_iPod_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_iPod_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_iPod_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_iPod_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_Loeschen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_Loeschen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_Loeschen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_Loeschen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iTunes_MusikManuell() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iTunes_MusikManuell", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property JBB_07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("JBB_07", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property JetztAktivieren_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("JetztAktivieren_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_24_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_24_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_32_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_32_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_32_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_32_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_48_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_48_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Jukebox_48_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Jukebox_48_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kalender_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kalender_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kategorie_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kategorie_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kategorie_loeschen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kategorie_loeschen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kategorie_Neu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kategorie_Neu_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kein_Cover_110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kein_Cover_110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kein_Cover_50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kein_Cover_50", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kein_Cover_65() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kein_Cover_65", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kein_Cover_80() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kein_Cover_80", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kein_Cover_95() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kein_Cover_95", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kein_Inet_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kein_Inet_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Klingelton_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Klingelton_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Klingelton2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Klingelton2_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kreuz_Grau_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kreuz_Grau_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kreuz_Grau_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kreuz_Grau_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kreuz_Rot_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kreuz_Rot_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kreuz_Schwarz_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Kreuz_Schwarz_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lautsprecher4_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lautsprecher4_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lautsprecher4_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lautsprecher4_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lernvideo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lernvideo_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lernvideo_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lernvideo_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lineale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lineale_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lizenz_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lizenz_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_CD_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_CD_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_CD_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_CD_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_CD_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_CD_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_CD_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_CD_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_Musikdateien_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_Musikdateien_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_Musikdateien_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_Musikdateien_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_Musikdateien_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_Musikdateien_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Loeschen_Musikdateien_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Loeschen_Musikdateien_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe_Blau_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lupe_Blau_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe_Blau_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lupe_Blau_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe_Blau_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lupe_Blau_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe_Blau_auf_Blatt_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lupe_Blau_auf_Blatt_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lupe2_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe2_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lupe2_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lyric_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lyric_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lyricWiki_96_61() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lyricWiki_96_61", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property M3U_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("M3U_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainIcon_16a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainIcon_16a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainIcon_256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainIcon_256", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainIcon_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainIcon_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainIcon_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainIcon_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MainIcon_hell_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MainIcon_hell_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_01_Blau() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_01_Blau", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_01_Blau_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_01_Blau_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_02_Gelb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_02_Gelb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_02_Gelb_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_02_Gelb_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_03_Gruen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_03_Gruen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_03_Gruen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_03_Gruen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_04_Lila() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_04_Lila", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_04_Lila_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_04_Lila_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_05_Orange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_05_Orange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_05_Orange_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_05_Orange_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_06_Rot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_06_Rot", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Markierung_06_Rot_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Markierung_06_Rot_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mauszeiger_Verschieben_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Mauszeiger_Verschieben_64", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_CD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_CD", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Datei_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Datei_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Datei_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Datei_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Datei_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Datei_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Datei_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Datei_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Player_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Player_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Player_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Player_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Player_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Player_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Player_Loeschen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Player_Loeschen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MP3_Player_Neu_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MP3_Player_Neu_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_24_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_24_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_32_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_32_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_32_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_32_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_48_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_48_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_CDs_48_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_CDs_48_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_24_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_24_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_32_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_32_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_32_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_32_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_48_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_48_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Dateien_48_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Dateien_48_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Hinzufuegen_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Hinzufuegen_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Pruefen_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Pruefen_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Qualitaet_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Qualitaet_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Musik_Rippen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Musik_Rippen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Net_Execute_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Net_Execute_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Net_Idle_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Net_Idle_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Net_Query_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Net_Query_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Netzwerk_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Netzwerk_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NeueDB_mitStern_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NeueDB_mitStern_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Neuer_Ordner_geschlossen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Neuer_Ordner_geschlossen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Next_51x25x_disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Next_51x25x_disabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Next_51x25x_hot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Next_51x25x_hot", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Next_51x25x_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Next_51x25x_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Next_51x25x_pressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Next_51x25x_pressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property No1_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("No1_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property No1_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("No1_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property No2_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("No2_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property No3_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("No3_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NoDrop_2_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NoDrop_2_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Office_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Office_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Office2007WizardBack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Office2007WizardBack", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ogg_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ogg_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OK_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OK_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Online_Titelsuche_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Online_Titelsuche_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Online_Titelsuche_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Online_Titelsuche_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Opt_Allgemein_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Opt_Allgemein_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Opt_Darstellung_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Opt_Darstellung_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Opt_Datenbank_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Opt_Datenbank_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Opt_Erweitert_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Opt_Erweitert_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ordner_BildEinfuegen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ordner_BildEinfuegen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ordner_BildEinfuegen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ordner_BildEinfuegen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ordner_BildEinfuegen_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ordner_BildEinfuegen_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ordner_BildEinfuegen_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ordner_BildEinfuegen_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Papiergroesse_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Papiergroesse_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Partymode_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Partymode_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Partymode_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Partymode_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Paste_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Paste_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pause_42x43_disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pause_42x43_disabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pause_42x43_hot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pause_42x43_hot", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pause_42x43_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pause_42x43_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pause_42x43_pressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pause_42x43_pressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDF_Datei_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PDF_Datei_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDF_Datei_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PDF_Datei_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDF_Datei_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PDF_Datei_321", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDF_Datei_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PDF_Datei_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_3xRechts_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_3xRechts_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Blau_Links_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Blau_Links_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Blau_Links_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Blau_Links_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Blau_Rechts_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Blau_Rechts_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Blau_Rechts_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Blau_Rechts_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Hoch_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Hoch_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Links_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Links_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Rechts_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Rechts_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pfeil_Runter_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pfeil_Runter_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play_42x43_disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play_42x43_disabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play_42x43_hot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play_42x43_hot", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play_42x43_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play_42x43_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play_42x43_pressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play_42x43_pressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play7_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play7_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play7_Disabled_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play7_Disabled_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play7_Hot_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play7_Hot_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play7_Normal_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play7_Normal_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play7_Pressed_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play7_Pressed_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play7_Teilscan_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Play7_Teilscan_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Player_Benutzerdefiniert_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Player_Benutzerdefiniert_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Player_Benutzerdefiniert_Neu_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Player_Benutzerdefiniert_Neu_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Prev_51x25_disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Prev_51x25_disabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Prev_51x25_hot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Prev_51x25_hot", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Prev_51x25_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Prev_51x25_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Prev_51x25_pressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Prev_51x25_pressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Querformat_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Querformat_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RAM_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RAM_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Redo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Redo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_Blau_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh_Blau_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_Blau_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh_Blau_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_Blau_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh_Blau_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_Folder_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh_Folder_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ResetSoundEngine_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ResetSoundEngine_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ResetSoundEngine_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ResetSoundEngine_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ReShuffle_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ReShuffle_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Restore_64x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Restore_64x32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ribbonback_Office2010_Blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ribbonback_Office2010_Blue", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RippLaenge_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RippLaenge_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RTF_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RTF_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sanduhr_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sanduhr_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sanduhr_Bronze_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sanduhr_Bronze_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sanduhr_Bronze_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sanduhr_Bronze_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sanduhr_Bronze_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sanduhr_Bronze_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scanner_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Scanner_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scanner_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Scanner_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scanner_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Scanner_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scanner_und_Kamera_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Scanner_und_Kamera_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scanner_und_Kamera_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Scanner_und_Kamera_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Schliessen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Schliessen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Schloss1_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Schloss1_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Archivieren_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Archivieren_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_AudioCD60_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_AudioCD60_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Bereich_Bibliothek_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Bereich_Bibliothek_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Bereich_CDs_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Bereich_CDs_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Bereich_Geraete_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Bereich_Geraete_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Bereich_iTunes_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Bereich_iTunes_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Bereich_Jukebox_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Bereich_Jukebox_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Bereich_WMP_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Bereich_WMP_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Datensicherung_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Datensicherung_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Einstellungen_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Einstellungen_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Equalizer_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Equalizer_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_iPod_Import_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_iPod_Import_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_MP3Player_Import_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_MP3Player_Import_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_MusikHinzufuegen_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_MusikHinzufuegen_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Partymodus_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Partymodus_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Screen_Updateservice_160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Screen_Updateservice_160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Seite_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Seite_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Seitenrand_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Seitenrand_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Seitenrand_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Seitenrand_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Seitenrand_Favorit_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Seitenrand_Favorit_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sound_boing() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("sound_boing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sound_BuubBuup() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("sound_BuubBuup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sound_complete() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("sound_complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sound_Hinweis2() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("sound_Hinweis2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sound_usererror() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("sound_usererror", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Speaker_KeinZusatz2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Speaker_KeinZusatz2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Speaker_ZusatzHinten2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Speaker_ZusatzHinten2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Speaker_ZusatzVorne2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Speaker_ZusatzVorne2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Speicherkarte_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Speicherkarte_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Splash", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Splash_Standard_560x448() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Splash_Standard_560x448", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Square_Orange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Square_Orange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_25x25_disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_25x25_disabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_25x25_hot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_25x25_hot", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_25x25_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_25x25_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_25x25_pressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_25x25_pressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_Abbrechen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_Abbrechen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_Hot_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_Hot_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp_Normal_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp_Normal_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_Hot_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_Hot_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_Hot_55() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_Hot_55", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_Normal_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_Normal_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_Normal_55() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_Normal_55", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_Pressed_29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_Pressed_29", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopp7_Pressed_55() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopp7_Pressed_55", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StoppUhr_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StoppUhr_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sync1_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sync1_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabelleEinfuegen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleEinfuegen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabelleEinfuegen_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleEinfuegen_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabelleMarkieren_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TabelleMarkieren_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabellenEigenschaften_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TabellenEigenschaften_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabellenZelle_12x12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TabellenZelle_12x12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TCPIP4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TCPIP4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Telefon_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Telefon_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Telefon_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Telefon_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Textdatei_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Textdatei_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Textfarbe_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Textfarbe_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TextHintergrundfarbe_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TextHintergrundfarbe_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Titel_Kopieren_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Titel_Kopieren_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Top50_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Top50_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Top50_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Top50_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Top50_48auf24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Top50_48auf24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UAC_Shield_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UAC_Shield_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Undo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Undo_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UntereLeiste_1600x43() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UntereLeiste_1600x43", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UpdateService_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UpdateService_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UpdateService_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UpdateService_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Visual_Studio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Visual_Studio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Vol_Minus_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Vol_Minus_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Vol_Plus_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Vol_Plus_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Warnung1_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Warnung1_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Weiss_75Proz() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Weiss_75Proz", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung00() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung00", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung05", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung15", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung20", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung25", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung30() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung30", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung35() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung35", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung40", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung45() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung45", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertung50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertung50", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WertungKeine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WertungKeine", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertungsstern_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertungsstern_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wertungsstern_Gelb_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wertungsstern_Gelb_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wiederholen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wiederholen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Win_Start_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Win_Start_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_24_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_24_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_32_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_32_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_32_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_32_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_48_OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_48_OK", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_48_OK_High() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_48_OK_High", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_Loeschen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_Loeschen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_Loeschen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_Loeschen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player_Sync_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player_Sync_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player12() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player12", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Windows_Media_Player12_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windows_Media_Player12_128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windowsfahne_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windowsfahne_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windowsfahne_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Windowsfahne_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Wizard_Standard_560x448() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wizard_Standard_560x448", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WLAN_Remote_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WLAN_Remote_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Album_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Album_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Bewertung_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Bewertung_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Dateigroesse_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Dateigroesse_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Dateityp_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Dateityp_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Dauer_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Dauer_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Genre_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Genre_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Interpret_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Interpret_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Interpret_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Interpret_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Jahr_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Jahr_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Komponist() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Komponist", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Lautsprecher() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Lautsprecher", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Notiz_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Notiz_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Nummer_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Nummer_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Orchester_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Orchester_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Entfernen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Entfernen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Entfernen_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Entfernen_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Hinzu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Hinzu_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Hinzu_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Hinzu_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Neu_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Neu_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Neu_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Neu_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Playlist_Neu_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Playlist_Neu_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Qualitaet_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Qualitaet_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP_Titel_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP_Titel_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WMP11_Fav_Icon_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WMP11_Fav_Icon_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Word_2003_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Word_2003_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Word_2007_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Word_2007_48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Word_Doc_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Word_Doc_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Word2003Doc_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Word2003Doc_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Word2007_doc_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Word2007_doc_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZeileSpalteEinfuegen_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileSpalteEinfuegen_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZeileSpalteEinfuegen_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileSpalteEinfuegen_161", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZeileSpalteEinfuegen_162() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileSpalteEinfuegen_162", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zufallsliste_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Zufallsliste_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zufallsliste_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Zufallsliste_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
