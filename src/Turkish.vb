''' <summary>
''' Holds the Turkish interface text as String constants, one per menu item, button, label, prompt
''' and error message, each named with a trk prefix and a key. There is no logic or mutable state: a
''' Module makes every constant reachable unqualified across the project, and Const values are
''' substituted into calling code at compile time, so changing one needs a rebuild of its users.
''' Most words are written in plain ASCII letters, but several, such as trkExit and trkTurkish,
''' carry Turkish letters, so the source file's encoding must keep them intact.
''' </summary>
Module Turkish

    Public Const trkFile As String = "Dosya"
    Public Const trkOpen As String = "Ac"
    Public Const trkSave As String = "Kaydet"
    ''' <summary>
    ''' Differs from trkSave only by its trailing ellipsis.
    ''' </summary>
    Public Const trkSaveAs As String = "Kaydet..."
    Public Const trkExit As String = "Çikis"

    Public Const trkTools As String = "Araclar" 'tool = alet = araç
    Public Const trkOptions As String = "Secenekler"
    ''' <summary>
    ''' The apostrophe here is a typographic right quote, not ASCII, and trkUndefinedDataInGrid uses
    ''' the same character.
    ''' </summary>
    Public Const trkClearGrid As String = "Grid’i temizle"
    Public Const trk3DView As String = "3 boyutlu goruntu"
    Public Const trkReplay As String = "Tekrar"

    Public Const trkView As String = "Goruntu"

    Public Const trk2DContour As String = "2D Goruntu"
    Public Const trk2DGrid As String = "Grid"
    ''' <summary>
    ''' Upper-case copies of trk2DContour and trk2DGrid are stored as their own constants rather
    ''' than made with ToUpper, whose result for a dotless or dotted i would depend on the current
    ''' culture.
    ''' </summary>
    Public Const trk2DContourU As String = "2D GORUNTU"
    Public Const trk2DGridU As String = "GRID"

    Public Const trkGreek As String = "Yunanca"
    Public Const trkEnglish As String = "Ingilizce"
    ''' <summary>
    ''' The only language name here written with Turkish letters; trkGreek and trkEnglish are plain
    ''' ASCII.
    ''' </summary>
    Public Const trkTurkish As String = "Türkçe"

    Public Const trkHelp As String = "Yardim"
    ''' <summary>
    ''' Same text as trk2DContour, and trkHelp3D below matches trk3DView, but each is a separate
    ''' constant, so editing one leaves the other unchanged.
    ''' </summary>
    Public Const trkHelp2D As String = "2D Goruntu"
    Public Const trkHelp3D As String = "3 boyutlu goruntu"
    Public Const trkAbout As String = "Hakkinda"

    Public Const trkShowGrid As String = "Grid cizgileri"
    Public Const trkShowNumbers As String = "Veri"
    Public Const trkCurrentReading As String = "Toprak Verisi"
    Public Const trkAbs As String = "Kesin" 'absolute=kesin,mutlak
    Public Const trkMin As String = "Min"
    Public Const trkMax As String = "Max"
    Public Const trkScaledData As String = "Ölcülen veri"
    Public Const trkInverter As String = "Tersyuz" 'invert=ters cevir
    ''' <summary>
    ''' Status messages about the hardware link are written fully in capitals, unlike the menu text.
    ''' </summary>
    Public Const trkNoExmHw As String = "EXAMINER DONANIMI TESPIT EDILEMEDI."
    ''' <summary>
    ''' The spaces on both sides are part of the value, so a port name joined on either side needs
    ''' no separator.
    ''' </summary>
    Public Const trkHwConn As String = " PORT "
    '<< FOR TURKISH VERSION ONLY >>
    Public Const trkHwConn2ForTurkOnly As String = " DAN BAGLANDI."
    Public Const trkHwDiscon As String = "EXAMINER DONANIMI ILE BAGLANTI KESILDI."
    Public Const trkBtnStart As String = "Basla"
    Public Const trkBtnStop As String = "Dur"
    Public Const trkBtnCapture As String = "Goruntu Al"
    Public Const trkBtnStartx10 As String = "Basla x10"
    Public Const trkBtnStartx4 As String = "Basla x4"
    Public Const trkSweep As String = "SATIR"
    Public Const trkPoint As String = "SUTUN"
    Public Const trkExaminerOptions As String = "EXAMINER Secenekler"
    Public Const trkGridSetup As String = "Grid ayarlari"
    Public Const trkSelectGridSize As String = "Grid ebatlari secin:"
    Public Const trkSweeps As String = "Satirlar"
    Public Const trkPoints As String = "Sutunlar"
    Public Const trkClickImage As String = "Arama yonunu belirlemek icin aþagidaki resme tiklayin:"
    Public Const trkSelectData As String = "Veri toplama modunu secin:"
    Public Const trkManual As String = "Manuel"
    Public Const trkAuto As String = "Otomatik"
    Public Const trk22ProbesAuto As String = "22 Prob Otomatik"
    Public Const trkInterval As String = "Zaman Araligi (Sn)"
    Public Const trkOk As String = "Tamam"
    Public Const trkCancel As String = "Iptal"
    Public Const trkShowSplash As String = "Acilis melodisi"
    Public Const trkColorScheme As String = "Renk Skalasi (Secim icin uzerine tiklayin):"
    Public Const trkAutoscaleData As String = "Goruntu filtreleme"
    Public Const trkExHwSetup As String = "EXAMINER Donanim Ayarlari" 'setup= kurmak ,ayar ; ayarlama
    Public Const trkSelOpAmpGain As String = "Sinyal Guclendirici:" 'op amp=operational amplifier=guclendirici
    Public Const trkSetGain As String = "Guc arttirim ayarlari"
    Public Const trkSelExMode As String = "EXAMINER calisma modu seciniz:"
    Public Const trkSetMode As String = "Mod secimi"
    Public Const trkProbes As String = "Problar"
    Public Const trkMagnet As String = "Gradiometer dedektor"
    Public Const trkGetCurrReading As String = "Mevcut degerleri al:"
    Public Const trkRead As String = "Oku"
    Public Const trkLedOn As String = "LED acik"
    Public Const trkBlinkLed As String = "Yanip sonen LED"
    Public Const trkLedOff As String = "LED Kapali"
    Public Const trkSpacing As String = "Kirmizi ve siyah kablolar arasindaki mesafe"
    Public Const trkErrorSettingMode As String = "EXAMINER calisma modu seciminde hata."
    Public Const trkErrorSettingGain As String = "Guc arttirim ayarlarinda hata." ' gain=kazanc
    Public Const trkErrorReading As String = "EXAMINER bilgi okuma hatasi."
    Public Const trkCheckHw As String = "lutfen EXAMINER donaniminin bagli oldugundan emin olunuz ve tekrar deneyiniz."
    Public Const trkCellProperties As String = "Hucre ozellikleri"
    Public Const trkGridCoord As String = "Grid Koordinati:"
    Public Const trkSweepPoint As String = "(Satir/Sutun)"
    Public Const trkSoilData As String = "Toprak verisi:"
    Public Const trkSoilDataScaled As String = "Olculen toprak verisi:"
    Public Const trkTargetDepth As String = "Hedef derinligi:"
    Public Const trkNoDataInSelRange As String = "Kayitli goruntu olmadan 3D fonksiyonu etkin degildir"
    Public Const trkExam3DPlot As String = "EXAMINER 3D Goruntu"
    Public Const trkSurfPolyBorder As String = "Yuzey cokgen sinir cizgileri"
    Public Const trkREFRESH As String = "Yenile"
    Public Const trkPRINT As String = "Baski"
    Public Const trkEXDATA As String = "EXAMINER DATA"
    ''' <summary>
    ''' The underscore keeps this name apart from trkPoints: Visual Basic identifiers ignore case,
    ''' so trkPOINTS would be a duplicate declaration.
    ''' </summary>
    Public Const trk_POINTS As String = "SUTUNLAR"
    Public Const trkSWEEPLINES As String = "SATIRLAR"
    Public Const trkErrorCheckExHw As String = "EXAMINER donaniminin bagli oldugundan emin olun ve tekrar deneyin."
    Public Const trkErrorSettingMagModeGain As String = "Gradiometer, dedektor  modunda güc arttirim secenegi etkIn degil."
    Public Const trkSelModeAndRetry As String = "EXAMINER calisma modu secin ve tekrar deneyin."
    Public Const trkSelGainAndRetry As String = "Yukaridaki listeden güc arttirimi secin ve tekrar deneyin."
    Public Const trkAlreadyRunning As String = "EXAMINER zaten calisiyor!"
    ''' <summary>
    ''' The -1024 to 1024 range exists here only as text; nothing in this module enforces it, so the
    ''' wording must be kept in step with whatever check validates the value.
    ''' </summary>
    Public Const trkEnterSoilDataValue As String = "Lutfen toprak veri degeri giriniz. (-1024 ve 1024 arasinda)."
    Public Const trkInvalidSoilDataValue As String = "Gecersiz toprak veri degeri."
    Public Const trkNoReplayUndefinedData As String = "Tekrar fonksiyonu belirlenemeyen veri ile calismayacaktir."
    Public Const trkUndefinedDataInGrid As String = "Grid’de belirlenemeyen veri var."
    Public Const trkEnterIntVal As String = "Lutfen tam sayi giriniz."
    Public Const trkCorrection As String = "Duzeltme"
    Public Const trkInvalidCorrection As String = "Gecersiz duzeltme degeri."
    Public Const trkErrorSaving As String = "Veri kaydetme hatasi"
    Public Const trkErrorPlotting As String = "Dosyadan veri isaretlerken hata olustu."
    Public Const trkInvalidRowOfData As String = "Gecersiz veri sirasi tespit edildi."
    Public Const trkReadingFileProps As String = "Dosya okuma ozellikleri."
    Public Const trkNumberOfRowsOrColsInvalid As String = "Dosyadaki sutun ve satir adetleri gecersiz."
    Public Const trkInvalidMode As String = "Gecersiz mod."
    Public Const trkInvalidGain As String = "Gecersiz guc arttirimi."
    Public Const trkFileReadError As String = "EXAMINER veri dosyasi okuma hatasi."
    Public Const trkInvalidDataFile As String = "Dosya gecerli  bir EXAMINER veri dosyasi degil."
    ''' <summary>
    ''' Ends with a space so a file name can follow directly.
    ''' </summary>
    Public Const trkSaveChangesTo As String = "Degisiklikleri kaydet "
    Public Const trkInvalidFileName As String = "Gecersiz dosya ismi."
    Public Const trkErrorReadingFile As String = "Dosya okuma hatasi."
    ''' <summary>
    ''' The three trkOldFileVer constants form one notice read in order 1, 2, 3; as separate strings
    ''' each can be placed on its own line.
    ''' </summary>
    Public Const trkOldFileVer1 As String = "Bu dosya daha önceki bir EXAMINER surumu ile yaratilmiştir."
    Public Const trkOldFileVer2 As String = "Mevcut EXAMINER ayarlarini kullanarak gosterilecektir."
    Public Const trkOldFileVer3 As String = "Dosyayi tekrar kaydettiginizde, mevcut EXAMINER ayarlariyla yeni dosya formatinda kaydedilecektir."
    ''' <summary>
    ''' Both depth pieces carry their own spaces: a range of 1 to 2 joins as "1" &amp; " - " &amp;
    ''' "2" &amp; " metre", giving "1 - 2 metre".
    ''' </summary>
    Public Const trkDepthRangeTo As String = " - "
    Public Const trkDepthRangeMeters As String = " metre"
End Module
