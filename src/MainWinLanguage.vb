' Switches the form's visible text, message strings and sound file names between Greek, Turkish
' and English, then refreshes the status bar parts whose text comes from those strings.
' SetLanguage is the only method here: a Select Case fills every language-dependent member from
' one branch. The shared steps after it read the new values. Those steps are the status panel 0
' hardware text, the collection-mode text through SetCollectionMode, and the panel 2 view label.
' They also rebuild the sweep/point label. So they must stay after the Select. The method reads
' shared form state, namely mCollectionMode, mCurrentCol, mCurrentRow and mSweepArray, but does
' not change it.
Option Explicit On

Partial Public Class MainWin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Language is matched only against LANGUAGE_GREEK and LANGUAGE_TURKISH. Every other value
    ''' falls to the English branch, so an unknown or out-of-range number still leaves the form
    ''' fully labelled. The three branches assign the same list of controls, messages and wave
    ''' names, so no text from the previous language is left behind after a switch.
    ''' </summary>
    Private Sub SetLanguage(ByVal Language As Integer)

        ' Each branch sets everything for one language. When adding a control or message, add it
        ' to all three branches, or a later language switch would leave it in the earlier
        ' language.
        Select Case Language

            Case LANGUAGE_GREEK
                ' Each branch clears the other two language items and checks its own, so exactly
                ' one language menu item is checked after any call.
                mnuEnglish.Checked = False
                mnuTurkish.Checked = False
                mnuGreek.Checked = True

                mnuFile.Text = "Αρχείο"
                mnuOpen.Text = "Άνοιγμα"
                mnuSave.Text = "Αποθήκευση"
                mnuSaveAs.Text = "Αποθήκευση όπως..."
                mnuExit.Text = "Έξοδος"
                mnuTools.Text = "Εργαλεία"
                mnuOptions.Text = "Επιλογές"
                mnuClearGrid.Text = "Καθαρισμός Πλέγματος"
                mnu3D.Text = "3-Δ απεικόνιση"
                mnuReplay.Text = "Ξανάπαιξε"
                mnuView.Text = "Απεικόνιση"
                mnu2DContour.Text = "2-Δ περίγραμμα"
                mnu2DGrid.Text = "Πλέγμα"
                ' The language menu items are relabelled in the chosen language, so their own
                ' captions change along with everything else.
                mnuGreek.Text = "Ελληνικά"
                mnuEnglish.Text = "Αγγλικά"
                mnuTurkish.Text = "Τουρκικά"
                mnuHelp.Text = "Βοήθεια"
                mnuHelp2D.Text = "2-Δ περίγραμμα"
                mnuHelp3D.Text = "3-Δ περίγραμμα"
                mnuHelpAbout.Text = "Σχετικά EXAMINER"
                chkShowGrid.Text = "Γραμμές πλέγματος"
                chkShowNumbers.Text = "Δεδομένα"
                lblCurrentReading.Text = "Δεδομένα Εδάφους"
                lblCorrection.Text = "Τόνος"
                chkAbs.Text = "Απόλυτες"
                lblMin.Text = "Ελάχ."
                lblMax.Text = "Μέγ."
                lblScaledData.Text = "Κλίμακα δεδομένων"
                chkInverter.Text = "Αντιστροφή"
                btn3D.Text = "3-Δ απεικόνιση"
                ' A new Font is built because a font's size cannot be changed in place. Name,
                ' style and unit are copied from the current font, so only the size changes. The
                ' Turkish branch uses 8.25 and the other two use 9.75. Because every branch sets
                ' the size explicitly, switching back from Turkish restores 9.75.
                btn3D.Font = New Font(btn3D.Font.Name, 9.75F, btn3D.Font.Style, btn3D.Font.Unit)
                btnOptions.Text = "Επιλογές"

                MsgNoExmHw = "ΔΕΝ ΑΝΙΧΝΕΥΤΗΚΕ Ο ΔΙΑΜΕΣΟΛΑΒΗΤΗΣ ΤΟΥ EXAMINER."
                ' The connected message is copied from the per-language variable MsgGrkHwConn
                ' rather than from a literal. It takes whatever that variable holds at the time of
                ' the call.
                MsgHwConn = MsgGrkHwConn
                MsgHwDiscon = "Ο ΔΙΑΜΕΣΟΛΑΒΗΤΗΣ ΤΟΥ EXAMINER ΑΠΟΣΥΝΔΕΘΗΚΕ."
                MsgBtnStart = "Ξεκίνημα"
                MsgBtnStop = "Παύση"
                MsgBtnCapture = "Καταγραφή"
                MsgBtnStartx10 = "Ξεκίνημα x10"
                MsgBtnStartx4 = "Ξεκίνημα x4"
                MsgSweep = "ΣΑΡΩΣΗ"
                MsgPoint = "ΣΗΜΕΙΟ"
                MsgNoData = "Δεν υπάρχουν δεδομένα στην επιλεγμένη περιοχή"
                msgNoReplayUndefinedData = "Το «Ξαναπαίξιμο» δέν θα λειτουργήσει με απροσδιόριστα δεδομένα."
                msgUndefinedDataInGrid = "Υπάρχουν απροσδιοριστα δεδομένα στο πλέγμα."
                msgEnterIntVal = "Παρακαλώ εισαγάγετε μία ακέραιη τιμή."
                msgInvalidCorrection = "Άκυρη τιμή Τόνου."
                msgErrorSaving = "Λάθος αποθήκευσης δεδομένων στο"
                msgErrorPlotting = "Λάθος αναπαράστασης δεδομένων από το αρχείο."
                msgInvalidRowOfData = "Άκυρη σειρά δεδομένων ανιχνεύθηκε."
                msgReadingFileProps = "Ανάγνωση ιδιοτήτων αρχείου."
                msgNumberOfRowsOrColsInvalid = "Ο αριθμός γραμμών ή στηλών στο αρχείο είναι άκυρος."
                msgFileReadError = "Λάθος ανάγνωσης αρχείου δεδομένων του EXAMINER."
                msgInvalidDataFile = "Το αρχείο δέν φαίνεται να είναι ένα έγκυρο αρχείο δεδομένων του EXAMINER."
                msgInvalidFileName = "Ακυρο όνομα αρχείου."
                msgErrorReadingFile = "Λάθος ανάγνωση αρχείου."
                msgOldFileVer1 = "Αυτό το αρχείο παράχθηκε με μία προηγούμενη έκδοση του EXAMINER."
                msgOldFileVer2 = "Θα παρουσιαστεί με τις τρέχουσες ρυθμίσεις του EXAMINER."
                msgOldFileVer3 = "Την επόμενη φορά που θα αποθηκεύσετε το αρχείο, θα αποθηκευθεί με τις τρέχουσες ρυθμίσεις του EXAMINER στο νέο τύπο αρχείου."
                msgSaveChangesTo = "Αποθήκευση αλλαγών στο "
                ' Only file names are assigned here and no sound is played. The language prefix on
                ' each name selects that language's set of recordings.
                wavExaminerStart = "grkExaminerStart.wav"
                wavExaminerStop = "grkExaminerStop.wav"
                wavExaminerTurn = "grkExaminerTurn.wav"
                wavExaminerWelcome = "grkExaminerWelcome.wav"
                wavExaminerCapture = "grkExaminerMove.wav"
                wavExaminerStep = "grkExaminerStep.wav"
                wavExaminerMove = "grkExaminerMove.wav"
                wavExaminerNext = "grkExaminerNext.wav"
                wavExaminerComplete = "grkExaminerComplete.wav"

            ' The Turkish branch mirrors the Greek one member for member. Only the strings, the
            ' btn3D font size and the wave name prefix differ.
            Case LANGUAGE_TURKISH

                mnuEnglish.Checked = False
                mnuGreek.Checked = False
                ' Turkish becomes the single checked language item.
                mnuTurkish.Checked = True

                mnuFile.Text = "Dosya"
                mnuOpen.Text = "Ac"
                mnuSave.Text = "Kaydet"
                mnuSaveAs.Text = "Kaydet..."
                mnuExit.Text = "Çikis"
                mnuTools.Text = "Araclar"
                mnuOptions.Text = "Secenekler"
                mnuClearGrid.Text = "Grid’i temizle"
                mnu3D.Text = "3 boyutlu goruntu"
                mnuReplay.Text = "Tekrar"
                mnuView.Text = "Goruntu"
                mnu2DContour.Text = "2D Goruntu"
                mnu2DGrid.Text = "Grid"
                mnuGreek.Text = "Yunanca"
                mnuEnglish.Text = "Ingilizce"
                mnuTurkish.Text = "Türkçe"
                mnuHelp.Text = "Yardim"
                mnuHelp2D.Text = "2D Goruntu"
                mnuHelp3D.Text = "3 boyutlu goruntu"
                mnuHelpAbout.Text = "EXAMINER Hakkinda"
                chkShowGrid.Text = "Grid cizgileri"
                chkShowNumbers.Text = "Veri"
                lblCurrentReading.Text = "Toprak Verisi"
                lblCorrection.Text = "Duzeltme"
                chkAbs.Text = "Kesin"
                lblMin.Text = "Min"
                lblMax.Text = "Max"
                lblScaledData.Text = "Ölcülen veri"
                chkInverter.Text = "Tersyuz"
                btn3D.Text = "3 boyutlu goruntu"
                ' The Turkish branch sets btn3D to 8.25, a smaller size than the 9.75 used by the
                ' Greek and English branches.
                btn3D.Font = New Font(btn3D.Font.Name, 8.25F, btn3D.Font.Style, btn3D.Font.Unit)
                btnOptions.Text = "Secenekler"

                MsgNoExmHw = "EXAMINER DONANIMI TESPIT EDILEMEDI."
                ' As in the Greek branch, the connected message comes from a per-language
                ' variable, here MsgTrkHwConn.
                MsgHwConn = MsgTrkHwConn
                MsgHwDiscon = "EXAMINER DONANIMI ILE BAGLANTI KESILDI."
                MsgBtnStart = "Basla"
                MsgBtnStop = "Dur"
                MsgBtnCapture = "Goruntu Al"
                MsgBtnStartx10 = "Basla x10"
                MsgBtnStartx4 = "Basla x4"
                MsgSweep = "SATIR"
                MsgPoint = "SUTUN"
                MsgNoData = "Kayitli goruntu olmadan 3D fonksiyonu etkin degildir"
                msgNoReplayUndefinedData = "Tekrar fonksiyonu belirlenemeyen veri ile calismayacaktir."
                msgUndefinedDataInGrid = "Grid’de belirlenemeyen veri var."
                msgEnterIntVal = "Lutfen tam sayi giriniz."
                msgInvalidCorrection = "Gecersiz duzeltme degeri."
                msgErrorSaving = "Veri kaydetme hatasi"
                msgErrorPlotting = "Dosyadan veri isaretlerken hata olustu."
                msgInvalidRowOfData = "Gecersiz veri sirasi tespit edildi."
                msgReadingFileProps = "Dosya okuma ozellikleri."
                msgNumberOfRowsOrColsInvalid = "Dosyadaki sutun ve satir adetleri gecersiz."
                msgFileReadError = "EXAMINER veri dosyasi okuma hatasi."
                msgInvalidDataFile = "Dosya gecerli  bir EXAMINER veri dosyasi degil."
                msgInvalidFileName = "Gecersiz dosya ismi."
                msgErrorReadingFile = "Dosya okuma hatasi."
                msgOldFileVer1 = "Bu dosya daha önceki bir EXAMINER surumu ile yaratilmiştir."
                msgOldFileVer2 = "Mevcut EXAMINER ayarlarini kullanarak gosterilecektir."
                msgOldFileVer3 = "Dosyayi tekrar kaydettiginizde, mevcut EXAMINER ayarlariyla yeni dosya formatinda kaydedilecektir."
                msgSaveChangesTo = "Degisiklikleri kaydet "
                ' These are the Turkish counterparts of the Greek wave names, with the same base
                ' names behind a different prefix.
                wavExaminerStart = "trkExaminerStart.wav"
                wavExaminerStop = "trkExaminerStop.wav"
                wavExaminerTurn = "trkExaminerTurn.wav"
                wavExaminerWelcome = "trkExaminerWelcome.wav"
                wavExaminerCapture = "trkExaminerMove.wav"
                wavExaminerStep = "trkExaminerStep.wav"
                wavExaminerMove = "trkExaminerMove.wav"
                wavExaminerNext = "trkExaminerNext.wav"
                wavExaminerComplete = "trkExaminerComplete.wav"

            ' English is the fallback branch for any value that is not one of the two constants,
            ' not only for an explicit English setting.
            Case Else
                mnuGreek.Checked = False
                mnuTurkish.Checked = False
                ' English becomes the single checked language item.
                mnuEnglish.Checked = True

                mnuFile.Text = "File"
                mnuOpen.Text = "Open"
                mnuSave.Text = "Save"
                mnuSaveAs.Text = "Save As..."
                mnuExit.Text = "Exit"
                mnuTools.Text = "Tools"
                mnuOptions.Text = "Options"
                mnuClearGrid.Text = "Clear Grid"
                mnu3D.Text = "3D View"
                mnuReplay.Text = "Replay"
                mnuView.Text = "View"
                mnu2DContour.Text = "2D Contour"
                mnu2DGrid.Text = "Grid"
                mnuGreek.Text = "Greek"
                mnuEnglish.Text = "English"
                mnuTurkish.Text = "Turkish"
                mnuHelp.Text = "Help"
                mnuHelp2D.Text = "2D Contour"
                mnuHelp3D.Text = "3D Contour"
                mnuHelpAbout.Text = "About EXAMINER"
                chkShowGrid.Text = "Grid Lines"
                chkShowNumbers.Text = "Data"
                lblCurrentReading.Text = "Soil Data"
                lblCorrection.Text = "Correction"
                chkAbs.Text = "Absolute"
                lblMin.Text = "Min"
                lblMax.Text = "Max"
                lblScaledData.Text = "Scaled Data"
                chkInverter.Text = "Invert"
                btn3D.Text = "3D View"
                ' The English branch sets the button back to 9.75, the same size the Greek branch
                ' uses.
                btn3D.Font = New Font(btn3D.Font.Name, 9.75F, btn3D.Font.Style, btn3D.Font.Unit)
                btnOptions.Text = "Options"


                MsgNoExmHw = "NO EXAMINER HARDWARE DETECTED."
                ' The connected message is taken from MsgEngHwConn, matching how the Greek and
                ' Turkish branches get theirs.
                MsgHwConn = MsgEngHwConn
                MsgHwDiscon = "EXAMINER HARDWARE DISCONNECTED."
                MsgBtnStart = "Start"
                MsgBtnStop = "Stop"
                MsgBtnCapture = "Capture"
                MsgBtnStartx10 = "Start x10"
                MsgBtnStartx4 = "Start x4"
                MsgSweep = "SWEEP"
                MsgPoint = "POINT"
                MsgNoData = "There is no data in the selected range"
                msgNoReplayUndefinedData = "Replay will not work with undefined data."
                msgUndefinedDataInGrid = "There is undefined data in the grid."
                msgEnterIntVal = "Please enter an integer value."
                msgInvalidCorrection = "Invalid correction value."
                msgErrorSaving = "Error saving data to"
                msgErrorPlotting = "Error plotting data from file."
                msgInvalidRowOfData = "Invalid row of data detected."
                msgReadingFileProps = "Reading file properties."
                msgNumberOfRowsOrColsInvalid = "The number of rows or cols in the file is invalid."
                msgFileReadError = "EXAMINER data file read error."
                msgInvalidDataFile = "The file does not appear to be a valid EXAMINER data file."
                msgInvalidFileName = "Invalid file name."
                msgErrorReadingFile = "Error reading file."
                msgOldFileVer1 = "This file was created with an earlier version of EXAMINER."
                msgOldFileVer2 = "It will be displayed using the current EXAMINER settings."
                msgOldFileVer3 = "The next time you save the file, it will be saved with the current EXAMINER settings in the new file format."
                msgSaveChangesTo = "Save changes to "
                ' The English wave names use the same base names as the other two branches under
                ' their own prefix.
                wavExaminerStart = "engExaminerStart.wav"
                wavExaminerStop = "engExaminerStop.wav"
                wavExaminerTurn = "engExaminerTurn.wav"
                wavExaminerWelcome = "engExaminerWelcome.wav"
                wavExaminerCapture = "engExaminerMove.wav"
                wavExaminerStep = "engExaminerStep.wav"
                wavExaminerMove = "engExaminerMove.wav"
                wavExaminerNext = "engExaminerNext.wav"
                wavExaminerComplete = "engExaminerComplete.wav"
        End Select

        'Fix up connected/disconnected text in status bar
        If StatusBar.Panels(0).Tag Is STATUS_NOHW Then
            ' A tag of STATUS_NOHW shows the no-hardware text. Is compares object references, so
            ' this matches only when Tag holds the same interned string instance, as the constant
            ' does. An equal string built at run time would not match.
            StatusBar.Panels(0).Text = MsgNoExmHw
        ElseIf StatusBar.Panels(0).Tag Is STATUS_DISCONN Then
            ' A tag of STATUS_DISCONN shows the disconnected text, under the same reference rule.
            StatusBar.Panels(0).Text = MsgHwDiscon
        Else
            ' Any other Tag, including Nothing, is treated as connected. A panel whose Tag was
            ' never set therefore shows the connected message.
            StatusBar.Panels(0).Text = MsgHwConn
        End If

        'Fix up collection mode text in status bar
        SetCollectionMode(mCollectionMode)


        'Fix up view mode label in status bar
        If mnu2DGrid.Checked Then
            ' Panel 2 takes the caption of the menu item just relabelled above, so this must run
            ' after the Select. If the grid item is checked, the panel shows its caption.
            StatusBar.Panels(2).Text = mnu2DGrid.Text
        Else
            ' In every other case the panel shows the contour caption, without checking whether
            ' the contour item is itself checked. The statement after this block rebuilds the
            ' location label from MsgSweep and MsgPoint. It reads mSweepArray with the column
            ' index first. For example, with a Sweep of 3 and a Point of 5 at the current cell,
            ' the English text is "SWEEP 3, POINT 5".
            StatusBar.Panels(2).Text = mnu2DContour.Text
        End If

        'Fix up sweep/point
        statusLocation.Text = MsgSweep + " " + mSweepArray(mCurrentCol, mCurrentRow).Sweep.ToString + _
                ", " + MsgPoint + " " + mSweepArray(mCurrentCol, mCurrentRow).Point.ToString


    End Sub

End Class
