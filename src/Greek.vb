' Holds the program's Greek interface text as Public String constants, grouped by the screen area
' each comment banner names: menus, the grid control pane, the status bar, the action bar, the
' options dialog, messages and the toolbar. There are no methods and no mutable state. Because
' these are Const values, the compiler copies each literal into every place that references it, so
' changing a string here takes effect only after the referencing code is rebuilt. Several messages
' are fragments that only read correctly once joined with other text.
Option Strict On
Option Explicit On 

''' <summary>
''' Every member of a Module is implicitly Shared, so these constants are used by bare name (for
''' example grkOpen) anywhere in the project, with no instance and no qualification.
''' </summary>
Module Greek

    '********* File menu
    Public Const grkFile As String = "Αρχείο"
    Public Const grkOpen As String = "Άνοιγμα"
    Public Const grkSave As String = "Αποθήκευση"
    ''' <summary>
    ''' The trailing ellipsis follows the usual menu convention for a command that asks for more
    ''' input before it runs. It is part of the literal, so callers must not add their own.
    ''' </summary>
    Public Const grkSaveAs As String = "Αποθήκευση όπως..."
    Public Const grkExit As String = "Έξοδος"

    '****** View menu
    Public Const grkTools As String = "Εργαλεία"
    Public Const grkOptions As String = "Επιλογές"
    ''' <summary>
    ''' Reads "Clear Grid". Grid wording recurs later in grk2DGrid, grk2DGridU and the grid setup
    ''' strings.
    ''' </summary>
    Public Const grkClearGrid As String = "Καθαρισμός Πλέγματος"
    Public Const grk3DView As String = "3-Δ απεικόνιση"
    Public Const grkReplay As String = "Ξανάπαιξε"
    Public Const grkView As String = "Απεικόνιση"
    Public Const grk2DContour As String = "2-Δ περίγραμμα"
    Public Const grk2DGrid As String = "Πλέγμα"

    '*********** View menu
    Public Const frk2DContourU As String = "2-Δ ΠΕΡΙΓΡΑΜΜΑ"
    Public Const grk2DGridU As String = "ΠΛΕΓΜΑ"

    '************* Language

    Public Const grkGreek As String = "Ελληνικά"
    Public Const grkEnglish As String = "Αγγλικά"
    Public Const grkTurkish As String = "Τουρκικά"

    '*************** Help menu
    Public Const grkHelp As String = "Βοήθεια"
    ''' <summary>
    ''' Holds the same text as grk2DContour. The two are separate constants, so editing one does not
    ''' change the other.
    ''' </summary>
    Public Const grkHelp2D As String = "2-Δ περίγραμμα"
    Public Const grkHelp3D As String = "3-Δ περίγραμμα"
    Public Const grkAbout As String = "Σχετικά"

    '*********** Grid control pane
    Public Const grkShowGrid As String = "Γραμμές πλέγματος"
    Public Const grkShowNumbers As String = "Δεδομένα"
    Public Const grkCurrentReading As String = "Δεδομένα Εδάφους"
    Public Const grkAbs As String = "Απόλυτες"
    Public Const grkMin As String = "Ελάχ."
    Public Const grkMax As String = "Μέγ."
    Public Const grkScaledData As String = "Κλίμακα δεδομένων"
    Public Const grkInverter As String = "Αντιστροφή"

    '****************** Status bar
    Public Const grkNoExmHw As String = "ΔΕΝ ΑΝΙΧΝΕΥΤΗΚΕ Ο ΔΙΑΜΕΣΟΛΑΒΗΤΗΣ ΤΟΥ EXAMINER."
    ''' <summary>
    ''' The leading and trailing spaces let this fragment sit between two other values when
    ''' concatenated. Trimming it would run the joined words together.
    ''' </summary>
    Public Const grkHwConn As String = " ΣΥΝΔΕΘΗΚΕ ΣΤΗΝ ΘΥΡΑ "
    Public Const grkHwDiscon As String = "Ο ΔΙΑΜΕΣΟΛΑΒΗΤΗΣ ΤΟΥ EXAMINER ΑΠΟΣΥΝΔΕΘΗΚΕ."

    '**************** Action bar
    Public Const grkBtnStart As String = "Ξεκίνημα"
    Public Const grkBtnStop As String = "Παύση"
    Public Const grkBtnCapture As String = "Καταγραφή"
    ''' <summary>
    ''' grkBtnStartx10 and grkBtnStartx4 differ from grkBtnStart only by the multiplier suffix,
    ''' which is literal text.
    ''' </summary>
    Public Const grkBtnStartx10 As String = "Ξεκίνημα x10"
    Public Const grkBtnStartx4 As String = "Ξεκίνημα x4"
    Public Const grkSweep As String = "ΣΑΡΩΣΗ"
    Public Const grkPoint As String = "ΣΗΜΕΙΟ"

    '********** Options
    Public Const grkExaminerOptions As String = "Επιλογές EXAMINER"
    Public Const grkGridSetup As String = "Ρυθμίσεις πλέγματος"
    Public Const grkSelectGridSize As String = "Επιλέξτε μέγεθος πλέγματος:"
    Public Const grkSweeps As String = "Σαρώσεις"
    Public Const grkPoints As String = "Σημεία"
    Public Const grkClickImage As String = "Κλικ στην εικόνα για αλλαγή κατεύθυνσης σάρωσης:"
    Public Const grkSelectData As String = "Διαλέξτε τρόπο συλλογής δεδομένων:"
    Public Const grkManual As String = "Χειροκίνητα"
    Public Const grkAuto As String = "Αυτόματα"
    Public Const grk22ProbesAuto As String = "Αυτόματο 22 γειώσεων"
    ''' <summary>
    ''' The unit, seconds, is written into the label in brackets. The value it labels is not held
    ''' here.
    ''' </summary>
    Public Const grkInterval As String = "Διάκενα (δευτ.)"
    Public Const grkOk As String = "Εντάξει"
    Public Const grkCancel As String = "Ακύρωση"
    Public Const grkShowSplash As String = "Εισαγωγική οθόνη"
    Public Const grkColorScheme As String = "Συνδυασμός χρωμάτων (Κλικ για επιλογή):"
    Public Const grkAutoscaleData As String = "Αυτόματη κλιμάκωση δεδομένων στην πλήρη κλίμακα χρωμάτων"
    Public Const grkExHwSetup As String = "Ρυθμίσεις του διαμεσολαβητή του EXAMINER"
    Public Const grkSelOpAmpGain As String = "Διαλέξτε ενίσχυση λήψεως:"
    Public Const grkSetGain As String = "Επικύρωση ενίσχυσης"
    Public Const grkSelExMode As String = "Διαλέξτε λειτουργία του EXAMINER:"
    Public Const grkSetMode As String = "Επικύρωση λειτουργίας"
    ''' <summary>
    ''' grkProbes and grkMagnet name two alternatives. The grkErrorSettingMagModeGain text refers to
    ''' the second of them.
    ''' </summary>
    Public Const grkProbes As String = "Γειώσεις"
    Public Const grkMagnet As String = "Μαγνητόμετρο"
    Public Const grkGetCurrReading As String = "Πάρε την τρέχουσα ένδειξη:"
    Public Const grkRead As String = "Διάβασε"
    Public Const grkLedOn As String = "Λαμπάκι εντός"
    Public Const grkBlinkLed As String = "Αναβόσβησε λαμπάκι"
    Public Const grkLedOff As String = "Λαμπάκι εκτός"
    Public Const grkSpacing As String = "Απόσταση μεταξύ πομπών και δεκτών"

    '************* Message strings

    Public Const grkErrorSettingMode As String = "Λάθος επιλογής λειτουργίας."
    Public Const grkErrorSettingGain As String = "Λάθος επιλογής ενίσχυσης."
    Public Const grkErrorReading As String = "Λάθος ανάγνωσης από το EXAMINER."
    ''' <summary>
    ''' Begins with a lower-case letter, unlike the near-identical grkErrorCheckExHw, which suggests
    ''' it follows other text on the same line.
    ''' </summary>
    Public Const grkCheckHw As String = "βεβαιωθείτε ότι ο διαμεσολαβητής του EXAMINER είναι συνδεδεμένος και προσπαθήστε ξανά."
    Public Const grkCellProperties As String = "Ιδιότητες κυψέλης"
    Public Const grkGridCoord As String = "Συντεταγμένες πλέγματος:"
    Public Const grkSweepPoint As String = "(Σάρωση/Σημείο)"
    Public Const grkSoilData As String = "Δεδομένα Εδάφους:"
    Public Const grkSoilDataScaled As String = "Δεδομένα εδάφους υπό κλίμακα:"
    Public Const grkTargetDepth As String = "Βάθος Στόχου:"
    Public Const grkNoDataInSelRange As String = "Δεν υπάρχουν δεδομένα στην επιλεγμένη περιοχή"
    Public Const grkExam3DPlot As String = "Τρισδιάστατη παράσταση του EXAMINER"
    Public Const grkSurfPolyBorder As String = "Επιφάνεια  πολυγώνων"

    'PE Toolbar
    Public Const grkREFRESH As String = "ΑΝΑΝΕΩΣΗ"
    Public Const grkPRINT As String = "ΕΚΤΥΠΩΣΗ"
    Public Const grkEXDATA As String = "ΔΕΔΟΜΕΝΑ EXAMINER"
    Public Const grk_POINTS As String = "ΣΗΜΕΙΑ"
    Public Const grkSWEEPLINES As String = "ΓΡΑΜΜΕΣ ΣΑΡΩΣΕΙΣ"

    Public Const grkErrorCheckExHw As String = "Βεβαιωθείτε ότι ο διαμεσολαβητής του EXAMINER είναι συνδεδεμένος και προσπαθήστε πάλι."
    ''' <summary>
    ''' The gain value 1 is literal text inside the message and is not derived from any variable.
    ''' </summary>
    Public Const grkErrorSettingMagModeGain As String = "Λάθος θέσης ενίσχυσης για λειτουργία Μαγνητόμετρου στο 1."
    Public Const grkSelModeAndRetry As String = "Διαλλέξτε λειτουργία και προσπαθήστε πάλι."
    Public Const grkSelGainAndRetry As String = "Διαλλέξτε μία ενίσχυση από τη λίστα παραπάνω και προσπαθήστε πάλι."
    Public Const grkAlreadyRunning As String = "Το EXAMINER ίδη λειτουργεί!"
    ''' <summary>
    ''' The bounds -1024 and 1024 are typed into this prompt as text. If an accepted range changes,
    ''' this string has to be edited by hand to match.
    ''' </summary>
    Public Const grkEnterSoilDataValue As String = "Παρακαλώ εισαγάγετε τιμή δεδομένων εδάφους στην ακτίνα (-1024 έως 1024)."
    Public Const grkInvalidSoilDataValue As String = "Άκυρη τιμή δεδομένων εδάφους."
    Public Const grkNoReplayUndefinedData As String = "Το «Ξαναπαίξιμο» δέν θα λειτουργήσει με απροσδιόριστα δεδομένα."
    Public Const grkUndefinedDataInGrid As String = "Υπάρχουν απροσδιοριστα δεδομένα στο πλέγμα."
    Public Const grkEnterIntVal As String = "Παρακαλώ εισαγάγετε μία ακέραιη τιμή."
    Public Const grkCorrection As String = "Τόνος"
    Public Const grkInvalidCorrection As String = "Άκυρη τιμή Τόνου."
    ''' <summary>
    ''' Ends with a word and no trailing space or colon, so whatever is appended after it needs its
    ''' own leading separator. grkSaveChangesTo, by contrast, carries a trailing space.
    ''' </summary>
    Public Const grkErrorSaving As String = "Λάθος αποθήκευσης δεδομένων στο"
    Public Const grkErrorPlotting As String = "Λάθος αναπαράστασης δεδομένων από το αρχείο."
    Public Const grkInvalidRowOfData As String = "Άκυρη σειρά δεδομένων ανιχνεύθηκε."
    Public Const grkReadingFileProps As String = "Ανάγνωση ιδιοτήτων αρχείου."
    Public Const grkNumberOfRowsOrColsInvalid As String = "Ο αριθμός γραμμών ή στηλών στο αρχείο είναι άκυρος."
    Public Const grkInvalidMode As String = "Άκυρη λειτουργία."
    Public Const grkInvalidGain As String = "Άκυρη ενίσχυση."
    Public Const grkFileReadError As String = "Λάθος ανάγνωσης αρχείου δεδομένων του EXAMINER."
    Public Const grkInvalidDataFile As String = "Το αρχείο δέν φαίνεται να είναι ένα έγκυρο αρχείο δεδομένων του EXAMINER."
    ''' <summary>
    ''' The trailing space lets a name follow directly when concatenated.
    ''' </summary>
    Public Const grkSaveChangesTo As String = "Αποθήκευση αλλαγών στο "
    Public Const grkInvalidFileName As String = "Ακυρο όνομα αρχείου."
    Public Const grkErrorReadingFile As String = "Λάθος ανάγνωση αρχείου."
    ''' <summary>
    ''' grkOldFileVer1, grkOldFileVer2 and grkOldFileVer3 form one message only when shown in that
    ''' order. Each one ends with a full stop, so they can be joined with spaces or line breaks.
    ''' </summary>
    Public Const grkOldFileVer1 As String = "Αυτό το αρχείο παράχθηκε με μία προηγούμενη έκδοση του EXAMINER."
    Public Const grkOldFileVer2 As String = "Θα παρουσιαστεί με τις τρέχουσες ρυθμίσεις του EXAMINER."
    Public Const grkOldFileVer3 As String = "Την επόμενη φορά που θα αποθηκεύσετε το αρχείο, θα αποθηκευθεί με τις τρέχουσες ρυθμίσεις του EXAMINER στο νέο τύπο αρχείου."
    ''' <summary>
    ''' This fragment and grkDepthRangeMeters both carry spaces so they can wrap around two numbers,
    ''' giving for example 2 έως 5 μέτρα when concatenated as first value, this text, second value,
    ''' then the unit.
    ''' </summary>
    Public Const grkDepthRangeTo As String = " έως "
    Public Const grkDepthRangeMeters As String = " μέτρα"

End Module
