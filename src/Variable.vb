Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Module members are shared and reachable from every form without qualification. There is one copy
''' of each per process, so a value changed by one form is seen by all others.
''' </summary>
Module Variable


    'Vektoren mit vorgegebener Dimension:
    Public DesName(200) As String                 ' Name des Deskriptors
    ''' <summary>
    ''' DesNameK has the same 0 to 200 range as DesName, 201 slots each. That is one more than the 0
    ''' to 199 first index of ZusName, ZusZahl and the other per-descriptor arrays below. A loop
    ''' that runs to 200 fits these two arrays but throws IndexOutOfRangeException on the others.
    ''' </summary>
    Public DesNameK(200) As String                ' kurzName des Deskriptors
    ''' <summary>
    ''' The second index runs 0 to 9, which limits each descriptor to ten states. ZusNameK, ZusColor
    ''' and AFlag have the same 200 by 10 shape.
    ''' </summary>
    Public ZusName(199, 9) As String              ' Name der Zusaenede
    ''' <summary>
    ''' ZusNameK has the same 200 by 10 shape as ZusName, so one pair of indexes reaches both the
    ''' long and the short text of a state. A descriptor index above 199 or a state index above 9
    ''' throws.
    ''' </summary>
    Public ZusNameK(199, 9) As String             ' kurzName der Zusaenede
    ''' <summary>
    ''' Declared as String. ColorSelect further down is a Color value, so the two fields do not
    ''' share a type.
    ''' </summary>
    Public ZusColor(199, 9) As String             ' Farbe der Zusaenede
    ''' <summary>
    ''' Holds one Integer per descriptor, 200 in all. Whatever count is stored here, state indexes
    ''' used with the 200 by 10 arrays must stay within 0 to 9.
    ''' </summary>
    Public ZusZahl(199) As Integer               ' Zusanedezahl
    ''' <summary>
    ''' Suk has the same 0 to 199 range as ZusZahl, so one descriptor number indexes both. Every
    ''' entry starts at 0 until code assigns it.
    ''' </summary>
    Public Suk(199) As Integer                   ' Kennzeichnung autonom
    ''' <summary>
    ''' As declared, CIM holds 3×4×3×4 = 144 cells and CIE holds 2×3×3×3×4 = 216. Indexing outside
    ''' these bounds throws IndexOutOfRangeException unless the array has been redimensioned.
    ''' </summary>
    Public CIM(2, 3, 2, 3) As Integer           ' Cross-Impact-Matrix
    ''' <summary>
    ''' CIE has five dimensions where CIM has four. Its last four bounds are 2, 2, 2, 3 where CIM
    ''' has 2, 3, 2, 3. So an index that fits CIM, such as (0, 3, 0, 0), does not fit the tail of
    ''' CIE, because that position stops at 2 there.
    ''' </summary>
    Public CIE(1, 2, 2, 2, 3) As Integer        ' Cross-Impact-Ensemble
    ''' <summary>
    ''' Holds 200 Integers, one per descriptor index like Wahl further down, and each is 0 at start.
    ''' </summary>
    Public ZWahl(199) As Integer                 ' Weiche unmittelbar vorhergehender Zuschauerlauf
    ''' <summary>
    ''' ErgDat is declared with exactly the bounds of CIM, 3×4×3×4 = 144 cells. A nested loop
    ''' written for CIM's bounds therefore covers ErgDat without missing a cell or going out of
    ''' range.
    ''' </summary>
    Public ErgDat(2, 3, 2, 3) As Integer         ' Matrix-Feld fuer Ergebnisdatenvektor
    ''' <summary>
    ''' P_Diag runs 0 to 100, 101 entries, while B_Diag and G_Diag run 0 to 199. An index from 101
    ''' to 199 works on those two arrays but throws here.
    ''' </summary>
    Public P_Diag(100) As Integer
    ''' <summary>
    ''' Same 0 to 199 range as G_Diag, so one loop can walk both arrays.
    ''' </summary>
    Public B_Diag(199) As Integer                ' Diagonale Bezug auf Aus-/Einschluss von Zusaenderungen
    ''' <summary>
    ''' EnsName and EnsPath share the 0 to 100 range, so one index can reach a name and its path
    ''' together. Each holds 101 entries, far more than the 8 Booleans of EnsAusw.
    ''' </summary>
    Public EnsName(100) As String                ' Matrix-Dateinamen des Ensembles
    ''' <summary>
    ''' Like EnsName, every entry is Nothing until it is written.
    ''' </summary>
    Public EnsPath(100) As String                ' Matrix-Pfadnamen des Ensembles
    ''' <summary>
    ''' EnsAusw has 8 entries (0 to 7), while EnsName and EnsPath hold 101 each.
    ''' </summary>
    Public EnsAusw(7) As Boolean                ' Ensemble-Matrix-Auswaehlindex
    ''' <summary>
    ''' IK_Anzahl is a plain Integer that starts at 0. Nothing in this module assigns it.
    ''' </summary>
    Public IK_Anzahl As Integer
    ''' <summary>
    ''' In VB.NET a trailing As applies to every name in the statement, so all four are Single
    ''' arrays. Declared without bounds, they are Nothing until a ReDim, and reading an element or
    ''' Length before that throws NullReferenceException.
    ''' </summary>
    Public E(), gList(), gList0(), gList1() As Single  'Vektor mit Iterationsdaten
    ''' <summary>
    ''' IK has no bounds and is Nothing until a ReDim. YWert and ZWert hold 2001 values each (0 to
    ''' 2000).
    ''' </summary>
    Public IK(), YWert(2000), ZWert(2000) As Single                  'Vektor mit Y-Koordinaten fuer Grafik
    ''' <summary>
    ''' Slots 0 to 99. The German and English routines assign only slot 41, while the Spanish one
    ''' fills 1 to 95. After switching away from Spanish, those other slots still hold Spanish text,
    ''' and slots never assigned are Nothing.
    ''' </summary>
    Public X_Report(99) As String               'Vektor mit Reportkopie

    ''' <summary>
    ''' Boolean array cells start as False, so all 2,000 flags read False until code sets them.
    ''' </summary>
    Public AFlag(199, 9) As Boolean
    ''' <summary>
    ''' All three are Integer arrays and are Nothing until a ReDim, as are the 0 and 1 sets below.
    ''' </summary>
    Public W(), KO(), NIK() As Integer   'Vektorarray
    ''' <summary>
    ''' Three Integer arrays with no bounds. Each stays Nothing until its own ReDim. A ReDim without
    ''' Preserve also clears any values the array held before.
    ''' </summary>
    Public W0(), KO0(), NIK0() As Integer    'Ensemble-Vektorarray
    ''' <summary>
    ''' Follows the same rules as the 0 set: each array is Nothing until its ReDim. None of the
    ''' three sets takes its length from another.
    ''' </summary>
    Public W1(), KO1(), NIK1() As Integer    'Umschalt-Loesungsarray
    ''' <summary>
    ''' String arrays without bounds, Nothing until a ReDim. After the ReDim, each element is
    ''' Nothing until it is assigned.
    ''' </summary>
    Public SznList(), SznTitel() As String
    ''' <summary>
    ''' Four more unbounded String arrays. Each is Nothing until its own ReDim.
    ''' </summary>
    Public SznList0(), SznList1(), SznTitel0(), SznTitel1() As String 'undo-redo
    ''' <summary>
    ''' 200 Integers, each 0 until assigned.
    ''' </summary>
    Public Wahl(199) As Integer                     'waehlvariable
    ''' <summary>
    ''' An Integer array whose elements start at 0. As a module member it can be named Index from
    ''' any form. A member called Index declared in a form would hide it inside that form.
    ''' </summary>
    Public Index(199) As Integer                    'Zeigervariable fuer Ergebnisdatenvektor
    ''' <summary>
    ''' Same 0 to 199 range as B_Diag. P_Diag is the only one of the three Diag arrays with a
    ''' different range.
    ''' </summary>
    Public G_Diag(199) As Integer
    ''' <summary>
    ''' The rank is fixed by the declaration: EnsText has three dimensions, SzenTab and ScnFilter
    ''' two. ReDim can change their bounds but not their rank.
    ''' </summary>
    Public EnsText(,,) As String
    ''' <summary>
    ''' Rank two, with bounds fixed by the declaration at 3 by 3. That gives nine strings, each
    ''' Nothing until assigned.
    ''' </summary>
    Public Texte(2, 2) As String
    ''' <summary>
    ''' Unbounded two-dimensional Integer array. It stays Nothing until the first ReDim supplies
    ''' both bounds.
    ''' </summary>
    Public SzenTab(,) As Integer
    ''' <summary>
    ''' Same rank as SzenTab, and every cell reads False after a ReDim. The two are separate arrays,
    ''' so keeping their bounds equal takes a ReDim on each.
    ''' </summary>
    Public ScnFilter(,) As Boolean
    'Variablen mit und ohne vorgegebener Dimension:
    Public Offset As Integer
    ''' <summary>
    ''' The trailing type applies to every name on the line, so DesZahl, DesZ and DesS are all
    ''' Integer. The same holds for the other multi-name declarations below.
    ''' </summary>
    Public DesZahl, DesZ, DesS As Integer
    ''' <summary>
    ''' Two Integer scalars, both 0 at start.
    ''' </summary>
    Public ZusZahlM, Z_Diag As Integer
    ''' <summary>
    ''' Integer scalars, 0 until assigned.
    ''' </summary>
    Public CIMax, RedRow, RedCol As Integer
    ''' <summary>
    ''' Five Integers that start at 0. Their 0 and 1 suffixes match those of the array sets above,
    ''' but no code in this module ties a count to an array.
    ''' </summary>
    Public EnsZahl, EnsZahl0, SznZahl, SznZahl0, SznZahl1 As Integer
    ''' <summary>
    ''' Integer is 32-bit, so each of these stops at 2,147,483,647, far below the Long range of
    ''' N_MonteCarlo.
    ''' </summary>
    Public Imax, WTmin, Nmin As Integer
    ''' <summary>
    ''' Long is 64-bit and reaches 9,223,372,036,854,775,807.
    ''' </summary>
    Public N_MonteCarlo As Long
    ''' <summary>
    ''' Module Strings start as Nothing. A member call on them, such as .Length, throws
    ''' NullReferenceException until a value is assigned.
    ''' </summary>
    Public T_Diag, T_Tableau As String
    ''' <summary>
    ''' Starts as Nothing, like the other module String fields.
    ''' </summary>
    Public SukProt As String
    ''' <summary>
    ''' These Booleans start False until code sets them.
    ''' </summary>
    Public CIMFlag, EssayFlag, UseCommentFlag As Boolean
    ''' <summary>
    ''' Four more Booleans, False at start. None of them is assigned in this module.
    ''' </summary>
    Public GewFlag, GrdFlag, GrafFlag, AbsFlag As Boolean
    Public KonFlag, ProtFlag, SukProtFlag, WahlFlag As Boolean
    Public NumberFlag As Boolean
    ''' <summary>
    ''' Solver is declared Boolean, as are the two Opt fields, OptExpBalRow and FilterFlag on this
    ''' line.
    ''' </summary>
    Public Solver, OptLeerspalte, OptLeersektor, OptExpBalRow, FilterFlag As Boolean
    ''' <summary>
    ''' Four Booleans, all False until set. Nothing in this module stops more than one of them from
    ''' being True.
    ''' </summary>
    Public OptAus1, OptAus2, OptAus3, OptAus4 As Boolean
    ''' <summary>
    ''' False at start. Nothing here limits this group to a single True value.
    ''' </summary>
    Public OptDesTyp1, OptDesTyp2, OptDesTyp3, OptDesTyp4 As Boolean
    ''' <summary>
    ''' Six Booleans, False at start. No code in this module keeps exactly one of them True.
    ''' </summary>
    Public OptSort1, OptSort2, OptSort3, OptSort4, OptSort5, OptSort6 As Boolean
    ''' <summary>
    ''' Integer scalars starting at 0.
    ''' </summary>
    Public SGrad, JaNein, PunktSumme As Integer
    ''' <summary>
    ''' OptSuk is Integer, while FlagBasic and ForceFlag are Boolean.
    ''' </summary>
    Public OptSuk As Integer, FlagBasic, ForceFlag As Boolean
    ''' <summary>
    ''' Boolean, while SelManDiv two lines down is an Integer. VB names ignore case, so the opt
    ''' prefix alone keeps the two names apart.
    ''' </summary>
    Public optSelManDiv As Boolean
    Public optSelManNum As Boolean
    ''' <summary>
    ''' An Integer beside the Boolean optSelManDiv. They read 0 and False until set.
    ''' </summary>
    Public SelManDiv As Integer
    Public SelManNum As Integer
    ''' <summary>
    ''' Both are Integer and start at 0.
    ''' </summary>
    Public DesEdit, SukProtNum As Integer
    ''' <summary>
    ''' Booleans that start False.
    ''' </summary>
    Public BreakFlag, CycleFlag As Boolean
    ''' <summary>
    ''' Four Booleans, False at start.
    ''' </summary>
    Public CimMod, DzlMod, ModSave, SelectManag As Boolean
    ''' <summary>
    ''' Every language routine overwrites all three, so these texts follow whichever language was
    ''' chosen last.
    ''' </summary>
    Public Ladefehler, Speicherfehler, Signaturfehler As String
    ''' <summary>
    ''' DesFehler and ZusFehler are set by every language routine. CIMDateiName is set by none of
    ''' them and stays Nothing until other code assigns it.
    ''' </summary>
    Public DesFehler, ZusFehler, CIMDateiName As String
    ''' <summary>
    ''' Two Booleans, False at start.
    ''' </summary>
    Public CimOpen, DZLOpen As Boolean
    ''' <summary>
    ''' Integers, 0 at start.
    ''' </summary>
    Public EditKontext, FilterContext As Integer
    ''' <summary>
    ''' Integers, 0 at start.
    ''' </summary>
    Public Diag, GraphType As Integer
    ''' <summary>
    ''' Color is a value type, so this field is never Nothing. Until assigned it holds Color.Empty,
    ''' whose IsEmpty property is True.
    ''' </summary>
    Public ColorSelect As Color
    ''' <summary>
    ''' Sprache is 1 for German, 2 for English and 3 for Spanish, as set by the routines below.
    ''' Inside this module an unqualified Cursor means this Integer, not the Windows Forms Cursor
    ''' type.
    ''' </summary>
    Public Sprache, Cursor, LimitZusZahl As Integer
    ''' <summary>
    ''' Integer, 0 at start.
    ''' </summary>
    Public OptWeight As Integer
    ''' <summary>
    ''' The language routines fill the names ending in L with open-dialog titles and those ending in
    ''' S with save-dialog titles. For the same file type, German uses "laden" in one and
    ''' "speichern" in the other.
    ''' </summary>
    Public DZLTitelL, SCWTitelL, CIMTitelL, DZLTitelS, SCWTitelS As String
    ''' <summary>
    ''' SLMProtokoll and SLMProtokollE receive slash-separated header lines. The save-dialog wording
    ''' for solution lists is held in X_SaveSLM instead of a field on this line.
    ''' </summary>
    Public CIMTitelS, SLMTitel, SLMProtokoll, SLMProtokollE As String
    ''' <summary>
    ''' Start screen texts. Each routine writes all three, and two of them have a line break inside.
    ''' </summary>
    Public X_Start_lblFentezo, X_Start_lblEnsys As String
    Public X_Start_lblProgramm As String
    ''' <summary>
    ''' Texts for the ensemble loading dialog, caption included. Each language routine sets all nine
    ''' of them.
    ''' </summary>
    Public X_EnsLad, X_EnsLad_lbl1, X_EnsLad_lbl2 As String
    Public X_EnsLad_lbl3, X_EnsLad_cmdAlle As String
    Public X_EnsLad_cmdBreak, X_EnsLad_cmdOK As String
    Public X_EnsLad_cmdWeg, X_EnsLad_cmdZu As String
    ''' <summary>
    ''' Unlike SCWFilter and the other filters, these hold only a description such as "(*.scw)" and
    ''' no |pattern part. A FileDialog.Filter needs description and pattern joined by |.
    ''' </summary>
    Public EnsFilter1, EnsFilter2 As String
    ''' <summary>
    ''' Message texts, several of them split over two lines with vbLf.
    ''' </summary>
    Public X_Ende, X_Warn, X_WarnCim, X_WarnDzl, X_WarnDzlCim, X_WarnScw As String
    ''' <summary>
    ''' Each is a FileDialog.Filter string made of description|pattern pairs, with two pairs in
    ''' every language.
    ''' </summary>
    Public DZLFilter, CIMFilter, SCWFilter, SLMFilter As String
    ''' <summary>
    ''' X_Ja and X_Nein carry &amp; access keys only in German and English.
    ''' </summary>
    Public X_CimEnde, X_Ja, X_Nein, X_DzlEdit_msg1, X_DzlEdit_msg2, X_DzlEdit As String
    Public X_DzlEdit_cmdCut, X_DzlEdit_cmdEnde, X_DzlEdit_cmdColor, X_DzlEdit_cmdNeu As String
    Public X_DzlEdit_cmdKNamen, X_DzlEdit_cmdLNamen As String
    Public X_DzlEdit_DesFeld, X_DzlEdit_ZusFeld As String
    Public X_DzlEdit_msg3, X_DzlEdit_msg4, X_DzlEdit_msg5 As String
    Public X_DzlEdit_msg6, X_DzlEdit_msg7, X_DzlEdit_msg8 As String
    ''' <summary>
    ''' Captions with access keys in German and English. The Spanish routine shortens the test
    ''' caption to "Verifi.".
    ''' </summary>
    Public X_Edit_cmdDruck, X_Edit_cmdEnde, X_Edit_cmdTest As String
    ''' <summary>
    ''' X_Standard_msg1 and msg2 are two-line texts joined by vbLf.
    ''' </summary>
    Public X_Standard_msg1, X_Standard_msg2, X_Faktor As String
    Public X_Faktor_lblFaktor As String
    ''' <summary>
    ''' In German and English, the text here matches X_Report(41) of the same routine.
    ''' </summary>
    Public X_Fig_Bilanz As String
    ''' <summary>
    ''' Two sentences separated by an LF plus CR break.
    ''' </summary>
    Public X_EinflAna_MaxSzen As String
    Public X_Zufall, X_WarnZufall, X_PInfo, X_EditSec_Name, X_EditSec_Tit1, X_EditSec_Tit3 As String
    ''' <summary>
    ''' X_Quota1 to 3 start with ": ", so each reads as a suffix to the text before it.
    ''' </summary>
    Public X_EditSec_SelRow, X_EditSec_SelCol, X_EditSec_Exp, X_Quota1, X_Quota2, X_Quota3 As String
    Public X_SystemGrid_Active, X_SystemGrid_Passive As String
    Public X_Ensemble_Mittel, X_Ensemble_Dissens, X_Zusbest As String
    ''' <summary>
    ''' Result window texts. X_frmSAusgabe and X_frmWAusgabe both start with a space.
    ''' </summary>
    Public X_frmSAusgabe, X_frmWAusgabe, X_frmSAusgabe_Drucken, X_frmSAusgabe_SA As String
    Public X_frmSAusgabe_LT, X_frmSAusgabe_Ko, X_frmSAusgabe_Speichern, X_frmSAusgabe_Filter As String
    ''' <summary>
    ''' A single-word caption, set in all three routines.
    ''' </summary>
    Public X_frmSAusgabe_Statistik As String
    Public X_Filter_lbl, X_Filter_frm As String
    ''' <summary>
    ''' Set to "Tableau" in German and English and to "Tabla" in Spanish.
    ''' </summary>
    Public X_frmSAusgabe_Tableau As String
    Public X_frmSAusgabe_Proto1, X_frmSAusgabe_Proto2, X_frmSAusgabe_Proto3 As String
    Public X_frmSAusgabe_Proto4, X_frmSAusgabe_Proto5, X_frmSAusgabe_Proto6, X_frmSAusgabe_Proto6a As String
    Public X_frmSAusgabe_Proto7, X_frmSAusgabe_Proto8, X_frmSAusgabe_Proto9, X_frmSAusgabe_Proto9a As String
    ''' <summary>
    ''' Proto16 is declared between Proto11 and Proto12, the same order in which each language
    ''' routine assigns these labels.
    ''' </summary>
    Public X_frmSAusgabe_Proto10, X_frmSAusgabe_Proto11, X_frmSAusgabe_Proto16, X_frmSAusgabe_Proto12 As String
    Public X_frmSAusgabe_Proto13a, X_frmSAusgabe_Proto13b, X_frmSAusgabe_Proto14, X_frmSAusgabe_Proto15 As String
    Public X_frmSAusgabe_Proto17, X_frmSAusgabe_Proto18, X_frmSAusgabe_Proto19, X_frmSAusgabe_Proto20 As String
    ''' <summary>
    ''' X_TableauHeadrow holds the same text as X_frmSAusgabe_Proto9 in each of the three languages.
    ''' </summary>
    Public X_frmProgress, X_UseComment, X_TableauHeadrow, X_SLM, X_SaveSLM, X_TypChange As String
    'frmOptEnsStat - Optionen Ensemblestatistik
    Public X_frmOptEnsStat, X_frmOptEnsStat_optGew, X_frmOptEnsStat_optUng, X_frmOptEnsStat_optAbs As String
    Public X_frmOptEnsStat_optRel, X_frmOptEnsStat_optText, X_frmOptEnsStat_optGraf As String
    ''' <summary>
    ''' Zusstat1 and 2 start with a space and end with a colon, so they sit directly after another
    ''' word.
    ''' </summary>
    Public X_Zusstat1, X_Zusstat2, X_Zusstat3 As String
    'frmGrafik - Balkengrafik oder Punktegrafik
    Public X_frmGrafik As String
    'frmTableau - Tableau
    Public X_frmTableau_Sort, X_frmTableau_lblSznWahl, X_frmTableau_lblDesWahl As String
    'frmAusgabe - Bildschirmausgabe der Szenarien
    Public X_frmAusgabe As String
    ''' <summary>
    ''' Button captions with access keys in German and English only.
    ''' </summary>
    Public X_frmAusgabe_cmdDruck, X_frmAusgabe_cmdExit As String
    ''' <summary>
    ''' Here each name carries its own As String. The effect is the same as one trailing As for the
    ''' whole line.
    ''' </summary>
    Public X_AlleAttraktoren1 As String, X_AlleAttraktoren2 As String, X_AlleAttraktoren3 As String
    ''' <summary>
    ''' Written in the same way as the line above, with one As String per name.
    ''' </summary>
    Public X_AlleAttraktoren4 As String, X_AlleAttraktoren5 As String
    'frmSchritt - Ergebnisausgabe Einzelsukzessionswirkungen
    Public X_frmSchritt, X_frmSchritt_cmdTest1, X_frmSchritt_Titel As String
    ''' <summary>
    ''' Captions for the balance window. Prot and Exp carry access keys in German and English.
    ''' </summary>
    Public X_frmSchritt_Bilanz, X_frmSchritt_Prot, X_frmSchritt_Komm, X_frmSchritt_Exp As String
    Public X_frmSchritt_OptRows As String
    ''' <summary>
    ''' The title starts with a space in every language.
    ''' </summary>
    Public X_frmSukProt_Titel As String
    'frmTransStat - Statistikfeld ein- und ausgehender Transitionen
    Public X_KonsStat1, X_KonsStat2, X_KonsStat3, X_KonsStat4, X_KonsStat5 As String
    'frmOptEnsLoe - Optionen zur Verwendung von Ensemble-Loesungen
    Public X_frmOptEnsLoe, X_frmOptEnsLoe_lbl1, X_frmOptEnsLoe_lbl2, X_frmOptEnsLoe_cmdOK As String
    'frmEnsLoes - Anzeige der EnsembleLoesungen
    Public X_EnsLoes1, X_EnsLoes2, X_EnsLoes3, X_EnsLoes4, X_EnsLoes5, X_EnsLoes6 As String
    'frmOptAus - Optionen fuer Suchstrategie
    Public X_frmOptAus, X_frmOptAus_lblDiagonale, X_frmOptAus_Gewicht, X_frmOptAus_Gewicht_a As String
    ''' <summary>
    ''' One statement declares six names, and all are String because of the trailing As.
    ''' </summary>
    Public X_frmOptAus_Gewicht_b, X_frmOptAus_Gewicht_c, X_frmOptAus_Zyklen, X_frmOptAus_SelMan, X_frmOptAus_frmKons, X_frmOptAus_opt1 As String
    Public X_frmOptAus_opt2, X_frmOptAus_opt3, X_frmOptAus_Suk, X_frmOptAus_Suk1, X_frmOptAus_Suk2 As String
    Public X_frmOptAus_Suk3, X_frmOptAus_Suk4, X_frmOptAus_Suk5 As String
    ''' <summary>
    ''' frmLoes, opt4 and opt5 are assigned next to each other in every routine. opt5 ends with a
    ''' colon.
    ''' </summary>
    Public X_frmOptAus_frmLoes, X_frmOptAus_opt4, X_frmOptAus_opt5 As String
    'frmFont - Optionen fuer Bildschirmzeichendarstellung
    Public X_frmFont, X_frmFont_lblFont, X_frmFont_frmForm, X_frmFont_opt1, X_frmFont_opt2, X_frmFont_opt3 As String
    ''' <summary>
    ''' Declared on its own line, but every language routine assigns it between opt1 and opt2.
    ''' </summary>
    Public X_frmFont_opt4 As String
    Public X_frmFont_frmSort, X_frmFont_optKeine, X_frmFont_optCode, X_frmFont_optGewicht, X_frmFont_optK, X_frmFont_optID As String
    Public X_frmFont_optWT, X_frmFont_Datei, X_Leerspalte, X_Leersektor, X_ExpBalRow, X_ProtDatei, X_frmFont_Display As String
    ''' <summary>
    ''' Number and Points are one-word captions in each language.
    ''' </summary>
    Public X_frmFont_Number, X_frmFont_Points, X_frmFont_CIFormat As String
    'frmConSelMan - Einstellung des Selektionsmanagers für konsistente Szenarien
    Public X_frmConSelMan_On, X_frmConSelMan_Div, X_frmConSelMan_Num, X_frmConSelMan_DivTxt, X_frmConSelMan_NumTxt As String
    'module SelMan - Auswertungsrückmeldungen des Selektionsmanagers für konsistente Szenarien
    Public X_SelMan_1, X_SelMan_2, X_SelMan_3, X_SelMan_4, X_SelMan_Msg_1, X_SelMan_Msg_2, X_SelMan_Msg_3 As String
    'Module Arbeitsbuch
    Public X_WorkBook_01, X_WorkBook_02, X_WorkBook_03, X_WorkBook_04, X_WorkBook_05, X_WorkBook_06, X_WorkBook_07 As String
    ''' <summary>
    ''' Nine names in one declaration, all String.
    ''' </summary>
    Public X_WorkBook_08, X_WorkBook_09, X_WorkBook_10, X_WorkBook_11, X_WorkBook_12, X_WorkBook_13, X_WorkBook_14, X_WorkBook_15, X_WorkBook_16 As String
    ''' <summary>
    ''' Not set from a literal. Each language routine copies it from the menu label it has just set.
    ''' </summary>
    Public X_BookOfReasons_02 As String
    'frmMuster - Deskriptortypauswahl
    Public X_Muster_Titel, X_frmMuster_DesTyp1, X_frmMuster_DesTyp2, X_frmMuster_DesTyp3, X_frmMuster_DesTyp4 As String
    'Hilfe
    Public X_Hilfe, X_Overflow As String
    'ResetVerwaltung
    Public X_ResetComment, X_ResetCI, X_ResetScW As String
    'frmInfo - Info
    Public X_Info, X_Info_lblInfo1, X_Info_lblInfo2, X_Info_lblInfo3 As String
    'Aktualitaetssicherung
    Public X_GSpeicher1, X_GSpeicher2, X_GSpeicher3, X_GSpeicher4 As String
    'Systemhinweise
    Public X_PInfo_Name, X_PInfo_DesZahl, X_PInfo_ZusZahl, X_PInfo_ZusVek_a, X_PInfo_ZusVek_b As String
    ''' <summary>
    ''' EmptySec_a to _c are pieces of one sentence with numbers placed between them. Every language
    ''' puts spaces at their joins.
    ''' </summary>
    Public X_PInfo_NConfig, X_PInfo_EmptySec_a, X_PInfo_EmptySec_b, X_PInfo_EmptySec_c As String
    Public X_PInfo_CI_a, X_PInfo_CI_b, X_PInfo_CI_c, X_PInfo_CI_d, X_PInfo_CI_e As String
    Public X_PInfo_ADes_a, X_PInfo_ADes_b, X_PInfo_ADes_c, X_PInfo_PDes_a, X_PInfo_PDes_b, X_PInfo_PDes_c As String
    ''' <summary>
    ''' A single phrase in every language.
    ''' </summary>
    Public X_Pathway As String

    'Praesentation
    Public X_Pres_Titel As String
    ''' <summary>
    ''' The Pres texts are set in all three routines, none of them with an access key.
    ''' </summary>
    Public X_PresMenuAbout As String
    Public X_PresMenuDes As String
    Public X_PresMenuData As String
    Public X_PresMenuTab As String
    Public X_PresMenuInside As String
    Public X_PresMenuMy As String
    Public X_PresConsCheck1 As String
    Public X_PresConsCheck2 As String
    Public X_PresData1 As String
    Public X_PresData2 As String
    Public X_PresData3 As String
    Public X_PresSave As String

    ''' <summary>
    ''' Integer, 0 until set.
    ''' </summary>
    Public MyScenNr As Integer
    ''' <summary>
    ''' Typed as Object, so member calls on frm are bound at run time. A misspelled member fails
    ''' only when that line executes.
    ''' </summary>
    Public frm As Object 'test hiermit hole ich Form in Hilfetextfenster

    ''' <summary>
    ''' None of the three language routines assigns these paths. They stay Nothing until other code
    ''' sets them.
    ''' </summary>
    Public SystemPfad, ProtName, EnsFilePath As String

    ''' <summary>
    ''' Sets Sprache to 1 and overwrites the shared texts with German ones. Every text is a
    ''' module-level variable, so anything this routine does not assign keeps the value left by
    ''' whichever language routine ran last. A new text added to one routine has to be added to all
    ''' three. Sprache is set before any text, so if a control lookup in the With block throws,
    ''' Sprache already reads 1 while the remaining texts still hold the old language.
    ''' </summary>
    Sub Sprache_Deutsch()
        Sprache = 1
        ' vbLf & Chr(13) gives LF followed by CR, the reverse order of vbCrLf. All three language
        ' routines use the same pair, so any change to it has to be made in all of them.
        X_Start_lblFentezo = "Musterinstitut Planungsstudien" & vbLf & Chr(13) & "Musterakademie"
        ' The same literal appears in all three routines, so switching language leaves this
        ' label's text unchanged.
        X_Start_lblEnsys = "ScenarioWizard 4.31"
        ' A two-line text with the LF plus CR pair between its halves.
        X_Start_lblProgramm = "Qualitative Szenario-Analyse" & vbLf & Chr(13) & "mit der Cross-Impact-Bilanz-Methode"

        ' frmMain here is the form's default instance. Referring to it creates that instance if
        ' none exists yet, so calling a language routine before the main form is shown builds it
        ' at that point.
        With frmMain
            ' An ampersand in a Windows Forms menu or button text marks the next letter as the Alt
            ' access key and is not displayed. A literal & must be written as "&&". The Spanish
            ' routine leaves these markers out, so its menus have no access keys.
            .mnuDatei.Text = "&Datei"
            ' Items under a parent start with "...". A parent ending in "..." and its child
            ' therefore read as one phrase, for example "Laden..." followed by "...Projektdatei".
            .mnuLaden.Text = "Laden..."
            .mnuScWLaden.Text = "...Projektdatei"
            .mnuDzlLaden.Text = "...Deskriptor-Varianten-Liste"
            .mnuCimLaden.Text = "...Cross-Impact-Matrix"
            .mnuEnsembleLaden.Text = "...Ensemble"
            .mnuSlmLaden.Text = "...Lösungsliste"
            ' Same "..." pattern as the load menu, with one item under it.
            .mnuImport.Text = "Importieren..."
            .mnuImportCSV.Text = "...CSV-Datei"
            ' Two items follow under this parent: the project file and the export.
            .mnuSpeichern.Text = "Speichern..."
            .mnuDzlSpeichern.Text = "...Projektdatei"
            .mnuExport.Text = "...Export"
            ' Only five entries in this block carry an &: Datei, Bearbeiten, Auswertung, Optionen
            ' and Info. Items such as this one have none.
            .mnuEnde.Text = "Ende"
            ' The five keys set in this block, D, B, A, O and I, are all different, so each Alt
            ' combination opens exactly one entry.
            .mnuBearbeiten.Text = "&Bearbeiten"
            .mnuDzlBearbeiten.Text = "Analysestruktur"
            .mnuCiBearbeiten.Text = "CI-Matrix"
            .mnuCISector.Text = "CI-Sektor"
            ' mnuStandardTest and mnuStandardExec are set right after this one.
            .mnuCiStandard.Text = "Standardisierung"
            .mnuStandardTest.Text = "Standardisierung prüfen"
            .mnuStandardExec.Text = "Standardisierung durchführen"
            .mnuFaktor.Text = "Faktormultiplikation"
            .mnuTransponieren.Text = "Transponieren"
            ' The dissent item is followed by its two variants, standard deviations and sign
            ' deviations.
            .mnuCiEnsMit.Text = "Ensemblesumme"
            .mnuCIEnsDis.Text = "Ensembledissens"
            .mnuEnsDisStdDev.Text = "Standardabweichungen"
            .mnuEnsDisSigns.Text = "Vorzeichenabweichungen"
            .mnuZufall.Text = "Zufallsmatrix erzeugen"
            ' Same words as X_Zusbest further down, except that X_Zusbest starts with a space.
            .mnuZusBest.Text = "Variante einprägen"
            ' German says "Essays" here, while the English routine says "comments".
            .mnuKommentareZeigen.Text = "Essays anzeigen"
            ' Access key A, which no other entry in this block uses.
            .mnuAuswertung.Text = "&Auswertung"
            .mnuCiStatAtt.Text = "Konsistente Szenarien"
            .mnuCiEinzel.Text = "Wirkungsbilanzen"
            .mnuKonsStat.Text = "Statistik"
            ' The next three items follow directly. "Variante erzwingen" and "Variante
            ' ausschließen" are worded as opposites.
            .mnuEinflAna.Text = "Einfluss-Stärken"
            .mnuEinflAnaDes.Text = "Deskriptoren"
            .mnuEinflAnaZusP.Text = "Variante erzwingen"
            .mnuEinflAnaZusM.Text = "Variante ausschließen"
            .mnuProfilAnaP.Text = "Einflussprofil"
            .mnuKorrelationen.Text = "Korrelationen"
            ' The German label names both sums, which X_SystemGrid_Active and X_SystemGrid_Passive
            ' spell out separately further down.
            .mnuSystemGrid.Text = "Aktiv-Passiv-Summen"
            .mnuOptionen.Text = "&Optionen"
            ' Same text as X_frmOptAus, without its leading space.
            .mnuOptAus.Text = "Auswertungs-Optionen"
            ' Same text as X_frmFont, without its leading space.
            .mnuSchrift.Text = "Ausgabe-Optionen"
            .mnuDesTyp.Text = "Deskriptor-Typ"
            ' Same wording as X_frmOptAus_SelMan further down.
            .mnuConSelMan.Text = "Auswahlmanager"
            ' Each routine names all three languages in its own language, so the menu shows the
            ' current language's word for each choice.
            .mnuSprache.Text = "Sprache"
            .GermanToolStripMenuItem.Text = "Deutsch"
            .EnglishToolStripMenuItem.Text = "Englisch"
            .SpanishToolStripMenuItem.Text = "Spanisch"

            ' No access key, unlike Datei and the other entries marked with &.
            .mnuBooks.Text = "Bücher"
            .mnuBooksWorkbookColumns.Text = "Arbeitsbuch nach Spalten"
            .mnuBooksWorkbookRows.Text = "Arbeitsbuch nach Zeilen"
            ' X_BookOfReasons_02 copies this label near the end of the routine.
            .mnuBookOfReasons.Text = "Buch der Gründe"
            ' Matches X_Pres_Titel further down.
            .mnuPresentation.Text = "Präsentation"
            .mnuInfo.Text = "&Info"
            .mnuHilfe.Text = "Hilfe"
            .mnuProjectInfo.Text = "Projektinformationen"
            .mnuUeber.Text = "Info zu ScenarioWizard"
            ' The three reset items below begin with "..." like the load items. X_ResetComment,
            ' X_ResetCI and X_ResetScW hold the prompts that match them.
            .mnuReset.Text = "Rücksetzen"
            .mnuResetComment.Text = "...Essays löschen"
            .mnuResetCI.Text = "...Cross-Impact Daten löschen"
            .mnuResetScW.Text = "...ScenarioWizard zurücksetzen"
            ' ToolTipText appears when the pointer rests on a button. Each assignment is
            ' independent, so their order in the block has no effect.
            .ToolStripButton1.ToolTipText = "Projekt laden"
            .ToolStripButton3.ToolTipText = "Projekt speichern"
            .ToolStripButton4.ToolTipText = "Struktur bearbeiten"
            .ToolStripButton5.ToolTipText = "Matrix bearbeiten"
            .ToolStripButton2.ToolTipText = "Feld bearbeiten"
            ' The same action as mnuCiStatAtt, worded as a verb phrase.
            .ToolStripButton6.ToolTipText = "Konsistente Szenarien bestimmen"
            .ToolStripButton8.ToolTipText = "Wirkungsbilanzen"
            .ToolStripButton9.ToolTipText = "Optionen Auswertung"
            .ToolStripButton10.ToolTipText = "Optionen Ausgabe"
        End With

        'Fensterspezifisch    
        SCWFilter = "Projektdateien (*.scw)|*.scw|Alle Dateien (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        ' Title for the open dialog. The matching save title is SCWTitelS further down.
        SCWTitelL = "Projektdatei laden"
        ' Two lines split by vbLf. The first line is the same in X_WarnDzl, X_WarnCim and
        ' X_WarnDzlCim.
        X_WarnScw = "Ungespeicherte Daten gehen verloren!" & vbLf & "Ladevorgang fortsetzen?"

        DZLFilter = "DA-Listen (*.dzl)|*.dzl|Alle Dateien (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        ' Repeats the mnuDzlLaden wording with "laden" added.
        DZLTitelL = "Deskriptor-Varianten-Liste laden"
        X_WarnDzl = "Ungespeicherte Daten gehen verloren!" & vbLf & "DVL-Ladevorgang fortsetzen?"

        ' Signaturfehler and Ladefehler are single-line messages.
        Signaturfehler = "Keine gültige ScenarioWizard-Datei"
        Ladefehler = "Lade-Prozedur abgebrochen!"

        CIMFilter = "CI-Matrizen (*.cim)|*.cim|Alle Dateien (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        ' Open-dialog title. CIMTitelS is its save counterpart.
        CIMTitelL = "Cross-Impact-Matrix laden"

        ' In German this is identical to X_WarnScw.
        X_WarnCim = "Ungespeicherte Daten gehen verloren!" & vbLf & "Ladevorgang fortsetzen?"

        ' Single-line error texts, one for the descriptor count and one for the state structure.
        DesFehler = "Falsche Deskriptorenzahl"
        ZusFehler = "Falsche Zustandsstruktur"
        ' The leading space is part of the text and appears before the caption wherever it is
        ' shown. X_DzlEdit, X_Faktor and other titles below start the same way.
        X_EnsLad = " Ensemble-Mitglieder auswählen"
        ' Labels ending with a colon, placed before a value or a list.
        X_EnsLad_lbl1 = "Verzeichnis:"
        X_EnsLad_lbl2 = "Datei:"
        X_EnsLad_lbl3 = "Ensemble:"
        ' A&lle uses L as its access key because &Abbrechen in the same dialog already claims A.
        ' Two captions with the same mnemonic make Alt plus that key ambiguous.
        X_EnsLad_cmdAlle = "A&lle"
        ' The German access keys of this dialog are L, A, O, E and H, all different.
        X_EnsLad_cmdBreak = "&Abbrechen"
        X_EnsLad_cmdOK = "&OK"
        X_EnsLad_cmdWeg = "&Entfernen"
        X_EnsLad_cmdZu = "&Hinzufügen"
        ' A description only, without the |pattern half that SCWFilter has.
        EnsFilter1 = "Alle ScW-Dateien (*.scw)"
        EnsFilter2 = "Alle Dateien (*.*)"

        SLMFilter = "Lösungsliste (*.sl)|*.sl|Alle Dateien (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        ' No save title on this line. X_SaveSLM carries that wording.
        SLMTitel = "Lösungsliste laden"
        ' Both headers list six slash-separated columns. SLMProtokollE keeps that count by filling
        ' the last two with "k.A." placeholders.
        SLMProtokoll = "Nr. / Code / Gewicht / Konsistenzwert / Ink. Deskriptoren / Wirkungstotale"
        SLMProtokollE = "Nr. / Code / Gewicht / Inkonsistenz / k.A. / k.A."
        ' Same first line as the other load warnings. The second line asks about the import
        ' instead.
        X_WarnDzlCim = "Ungespeicherte Daten gehen verloren!" & vbLf & "Import fortsetzen?"
        ' Save-dialog titles. Each has an open-dialog counterpart ending in L.
        SCWTitelS = "Projektdatei speichern"
        DZLTitelS = "Deskriptor-Varianten-Liste speichern"
        ' The save counterpart of Ladefehler.
        Speicherfehler = "Speicher-Prozedur abgebrochen!"
        CIMTitelS = "Cross-Impact-Matrix speichern"

        ' Each reset prompt has a question line and a consequence line, split by vbLf.
        X_ResetComment = "Erläuterungstexte löschen?" & vbLf & "Ungesicherte Texte gehen verloren."
        X_ResetCI = "Cross-Impact Daten löschen?" & vbLf & "Ungesicherte CI-Daten gehen verloren."
        X_ResetScW = "ScenarioWizard zurücksetzen?" & vbLf & "Ungesicherte Daten gehen verloren."

        ' Ends with two line feeds, which leaves a blank line before any text appended to it.
        X_Warn = "Speichern Sie Ihre Daten" & vbLf & "bevor Sie die Sitzung beenden." & vbLf & vbLf
        X_Ende = "Sitzung beenden?"

        ' A single-line question.
        X_CimEnde = "Änderungen verwerfen?"
        ' Yes and No captions with access keys J and N.
        X_Ja = "&Ja"
        X_Nein = "&Nein"
        ' Two lines, with the second in parentheses.
        X_DzlEdit_msg1 = "CIM mitbearbeiten?" & vbLf & "(andernfalls wird CIM gelöscht)"
        ' Leading space, like the other titles.
        X_DzlEdit_msg2 = " DVL bearbeiten"

        X_DzlEdit = " Analysestruktur bearbeiten"
        ' The access keys in this group are L, S, E, K, g and F, all distinct.
        X_DzlEdit_cmdCut = "&Löschen"
        X_DzlEdit_cmdEnde = "&Schließen"
        X_DzlEdit_cmdNeu = "&Einfügen"
        X_DzlEdit_cmdKNamen = "&Kurz"
        ' Lan&g uses g because &Löschen in the same editor already claims L.
        X_DzlEdit_cmdLNamen = "Lan&g"
        X_DzlEdit_cmdColor = "&Farbe"
        ' Ends with a colon. X_DzlEdit_ZusFeld ends with a space so that a descriptor name can
        ' follow it.
        X_DzlEdit_DesFeld = "Deskriptoren:"
        X_DzlEdit_ZusFeld = "Variante von "
        ' These are fragments placed around a name. German puts the verb at the end ("] löschen?"
        ' in msg5). English puts it at the front ("Delete " in msg8) and uses "]?" in msg5. Keep
        ' the square brackets split the same way across msg3, msg4 and msg5 when rewording.
        X_DzlEdit_msg3 = "Variante ["
        X_DzlEdit_msg4 = "Deskriptor ["
        X_DzlEdit_msg5 = "] löschen?"
        ' German names both forbidden characters in words, while the Spanish text shows them as
        ' symbols.
        X_DzlEdit_msg6 = "Komma- und Anführungszeichen sind in Deskriptor- oder Variantennamen unzulässig"
        ' A single-line notice.
        X_DzlEdit_msg7 = "Maximale Variantenzahl erreicht"
        X_DzlEdit_msg8 = ""

        ' Access keys r, Ü and P for these three captions, all different.
        X_Edit_cmdDruck = "D&rucken"
        X_Edit_cmdEnde = "&Übernehmen"
        X_Edit_cmdTest = "&Prüfen"
        X_PInfo = "Projektbeschreibung"
        ' Section editor title, set without a leading space.
        X_EditSec_Name = "Sektor bearbeiten"
        X_EditSec_Tit1 = "Einfluss von"
        X_EditSec_Tit3 = "auf"
        ' Row and column selection labels, each with its role in parentheses.
        X_EditSec_SelRow = "Auswahl Zeile (Einflussquelle)"
        X_EditSec_SelCol = "Auswahl Spalte (Einflussziel)"
        X_EditSec_Exp = "Begründungen:"
        ' The three suffixes rise in steps: no data and no text, then data or text, then data and
        ' text.
        X_Quota1 = ": keine Daten, kein Text"
        X_Quota2 = ": Daten oder Text"
        X_Quota3 = ": Daten und Text"


        ' Two-line messages joined by vbLf. msg1 reports a matrix that is already standardised,
        ' and msg2 asks before standardising.
        X_Standard_msg1 = "Matrix ist bereits standardisiert." & vbLf & "Standardisierung abgebrochen!"
        X_Standard_msg2 = "Matrix ist nicht standardisiert." & vbLf & "Standardisierung ausführen?"
        ' Leading space like the other window titles. The label on the next line ends with a
        ' colon.
        X_Faktor = " Faktormultiplikation"
        X_Faktor_lblFaktor = "Faktor:"
        ' The ensemble mean and dissent labels.
        X_Ensemble_Mittel = "Ensemble-Mittel"
        X_Ensemble_Dissens = "Ensemble-Dissens"

        ' Two lines: a warning, then a question.
        X_WarnZufall = "Vorhandene Matrixwerte werden überschrieben!" & vbLf & "Aufbau der Zufallsmatrix fortsetzen?"
        ' Uses vbCrLf rather than vbLf & Chr(13). The leading spaces indent the second line.
        X_Zufall = "Erzeugung der Zufallsmatrix nicht möglich." & vbCrLf & "               Zustandszahl zu hoch"

        ' Leading space, otherwise the same words as the mnuZusBest label.
        X_Zusbest = " Variante einprägen"

        ' Window title with a leading space. X_frmWAusgabe is a waiting notice that also starts
        ' with a space.
        X_frmSAusgabe = " Ergebnisausgabe"
        X_frmWAusgabe = " Protokollaufbau erfolgt - Bitte warten."
        X_frmSAusgabe_Drucken = "Drucken"
        ' Short button captions of two or three letters. The English and Spanish routines use IB
        ' and Rp for two of them.
        X_frmSAusgabe_SA = "WB"
        X_frmSAusgabe_LT = "Txt"
        X_frmSAusgabe_Ko = "Ko"
        X_frmSAusgabe_Speichern = "Speichern"
        X_frmSAusgabe_Filter = "Filter"
        X_frmSAusgabe_Statistik = "Häufigkeiten"
        X_frmSAusgabe_Tableau = "Tableau"
        ' Ends with a space so that the matrix name can follow directly.
        X_frmSAusgabe_Proto1 = "Konsistente Szenarien der CI-Matrix "
        X_frmSAusgabe_Proto2 = "Starke Konsistenz"
        X_frmSAusgabe_Proto3 = "Schwache Konsistenz"
        ' Ends with ": " so that a number follows.
        X_frmSAusgabe_Proto4 = "Maximale Inkonsistenz pro Deskriptor: "
        ' Ends with a colon and no space.
        X_frmSAusgabe_Proto5 = "Punktzahl:"
        ' Proto6 and Proto6a both end with a colon.
        X_frmSAusgabe_Proto6 = "Eingeprägte Varianten:"
        X_frmSAusgabe_Proto6a = "Zustandsfilter:"
        ' A single-line notice ending with "!".
        X_frmSAusgabe_Proto7 = "Lösungen nicht vollständig bestimmt!"
        ' The header variants differ only in their columns. Proto17 adds "Ink. Deskriptoren" to
        ' Proto8. Proto18 and Proto19 are Proto8 and Proto17 without Gewicht. Proto20 keeps only
        ' number, code and title. Keep the same column order in every language.
        X_frmSAusgabe_Proto8 = "Nr. / Code / Gewicht / Konsistenzwert / Wirkungstotale / Titel"
        X_frmSAusgabe_Proto17 = "Nr. / Code / Gewicht / Konsistenzwert / Ink. Deskriptoren / Wirkungstotale / Titel"
        X_frmSAusgabe_Proto18 = "Nr. / Code / Konsistenzwert / Wirkungstotale / Titel"
        X_frmSAusgabe_Proto19 = "Nr. / Code / Konsistenzwert / Ink. Deskriptoren / Wirkungstotale / Titel"
        X_frmSAusgabe_Proto20 = "Nr. / Code / Titel"
        ' No trailing space, unlike Proto9a on the next line, which ends with ": ".
        X_frmSAusgabe_Proto9 = "Szenario Nr."
        ' "Szenario-Titel" is 14 characters, the same width as the padded labels below, so its
        ' value lines up with theirs.
        X_frmSAusgabe_Proto9a = "Szenario-Titel: "
        ' Each label is 14 characters before ": ", so the values after the colon line up. For
        ' example, "Gewicht" (7) is followed by 7 spaces, and "Konsistenzwert" needs none. Keep
        ' the padding when rewording.
        X_frmSAusgabe_Proto10 = "Gewicht       : "
        X_frmSAusgabe_Proto11 = "Konsistenzwert: "
        X_frmSAusgabe_Proto16 = "Inkons. Deskr.: "
        X_frmSAusgabe_Proto12 = "Wirkungstotale: "
        X_frmSAusgabe_Proto13a = "Keine Szenarien mit Inkonsistenz"
        ' Starts with " !" to close the sentence begun by Proto13a and the value placed after it.
        ' The two vbLf & Chr(13) pairs leave a blank line before the hint.
        X_frmSAusgabe_Proto13b = " !" & vbLf & Chr(13) & vbLf & Chr(13) & "Erhöhen Sie den Auswertungsparameter 'Max. Inkonsistenz' um Szenarien zu erhalten."
        ' Ends with ">= " so that the threshold value can follow.
        X_frmSAusgabe_Proto14 = "Nur konsistente Szenarien mit Wirkungstotale >= "
        ' Ends with a colon and no space before the number of runs.
        X_frmSAusgabe_Proto15 = "Monte-Carlo-Auswertung. Zahl der Durchläufe:"
        ' Leading space and a trailing ellipsis.
        X_frmProgress = " Auswertung läuft ..."
        ' X_SLM and X_SaveSLM differ only by the verb "speichern".
        X_SLM = "Lösungsliste"
        X_SaveSLM = "Lösungsliste speichern"
        ' Same text as X_frmSAusgabe_Proto9.
        X_TableauHeadrow = "Szenario Nr."
        ' The sort caption. The next two labels end with a word, not a colon.
        X_frmTableau_Sort = "Sortieren"
        X_frmTableau_lblSznWahl = "Bewege Szenario Nr."
        X_frmTableau_lblDesWahl = "Bewege Deskriptor"
        ' The two halves of mnuSystemGrid's German label.
        X_SystemGrid_Active = "Aktivsumme"
        X_SystemGrid_Passive = "Passivsumme"

        ' Leading space like the other window titles.
        X_frmOptEnsStat = " Optionen Varianten-Häufigkeiten"
        ' The access keys for this group are G, U, A, R, T and f.
        X_frmOptEnsStat_optGew = "&Gewichtet"
        X_frmOptEnsStat_optUng = "&Ungewichtet"
        X_frmOptEnsStat_optAbs = "&Absolut-Werte"
        X_frmOptEnsStat_optRel = "&Relativ-Werte"
        X_frmOptEnsStat_optText = "&Text"
        ' Gra&fik uses f because &Gewichtet on the same form already claims G.
        X_frmOptEnsStat_optGraf = "Gra&fik"

        ' Leading space and trailing colon.
        X_Zusstat1 = " (gewichtet):"
        X_Zusstat2 = " (ungewichtet):"
        ' X_frmGrafik below has the same words with a leading space.
        X_Zusstat3 = "Varianten-Häufigkeiten"

        X_frmGrafik = " Varianten-Häufigkeiten"

        ' The leading backslash lets this name be appended directly to a folder path that has no
        ' trailing separator, as in folder & "\Grafik.bmp". Each language routine uses a different
        ' default file name.
        X_GSpeicher1 = "\Grafik.bmp"
        ' Same description|pattern pair format as the other file dialog filters. Keep the parts in
        ' whole pairs.
        X_GSpeicher2 = "Bitmap-Dateien (*.bmp)|*.bmp|Alle Dateien (*.*)|*.*"
        ' Title for the graphic save dialog. The next line is the error text for the same action.
        X_GSpeicher3 = "Datei Grafikspeicherung"
        X_GSpeicher4 = "Fehler bei Grafik-Datei speichern"

        ' X_Filter_frm has a leading space. X_Filter_lbl ends with a colon.
        X_Filter_frm = " Filter"
        X_Filter_lbl = "Minimale Wirkungstotale:"

        ' Title with a leading space. The button captions below take D and S.
        X_frmAusgabe = " Ergebnis-Ausgabe"
        X_frmAusgabe_cmdDruck = "&Drucken"
        X_frmAusgabe_cmdExit = "&Schließen"
        ' Ends with a space so that the matrix name can follow.
        X_AlleAttraktoren1 = "Stationäre und zyklische Szenarien der CI-Matrix "
        ' Same text as X_frmSAusgabe_Proto9.
        X_AlleAttraktoren2 = "Szenario Nr."
        ' AlleAttraktoren3 to 5 end with a colon, so a value follows each.
        X_AlleAttraktoren3 = "Periode unvollständig bestimmt. Gewicht:"
        X_AlleAttraktoren4 = "Periode:"
        X_AlleAttraktoren5 = "Gewicht:"

        ' Leading space. The next lines are the captions of that window.
        X_frmSchritt = " Wirkungsbilanzen"
        ' Access keys S, P and E for the three buttons.
        X_frmSchritt_cmdTest1 = "&Sukzession"
        X_frmSchritt_Titel = "Auswahl:"
        X_frmSchritt_Komm = "Kommentar"
        X_frmSchritt_Bilanz = "Bilanz:"
        X_frmSchritt_Prot = "&Protokoll"
        X_frmSchritt_Exp = "&Export"
        X_frmSchritt_OptRows = "Nur aktive Zeilen"

        ' Leading space like the other window titles.
        X_frmSukProt_Titel = " Sukzessionsprotokoll"

        ' A question without a line break.
        X_UseComment = "Cross-Impact Kommentare verwenden?"
        ' Ends with a space. X_Report(41) near the end holds the same text.
        X_Fig_Bilanz = "Impact Summe "


        ' KonsStat1, 3 and 5 are titles ending with a colon. 2 and 4 are the column headers.
        X_KonsStat1 = "Statistik Inkonsistenz:"
        ' The columns run Besser then Schlechter here, but Schlechter then Besser in X_KonsStat4.
        ' The English and Spanish headers follow the same order, and the spacing spreads the
        ' headings across the columns.
        X_KonsStat2 = "Inkonsistenz   Häufigkeit       Besser       Schlechter"
        X_KonsStat3 = "Statistik Wirkungstotale:"
        X_KonsStat4 = "Wirkungstotale Häufigkeit     Schlechter       Besser"
        X_KonsStat5 = "Statistik Vorprägung:"

        ' Leading space. lbl1 and lbl2 read as one sentence with a value between them.
        X_frmOptEnsLoe = " Ensemble-Lösungen"
        X_frmOptEnsLoe_lbl1 = "Alle Szenarien mit Konsistenz in mindestens"
        X_frmOptEnsLoe_lbl2 = "Ensemble-Mitglied(ern)"
        ' Access key S.
        X_frmOptEnsLoe_cmdOK = "&Starten"

        X_EnsLoes1 = "Keine Lösungen!"
        X_EnsLoes2 = "Ensemble-Mitglieder:"
        X_EnsLoes3 = "Es wurden nicht alle Szenarien bestimmt"
        ' EnsLoes4 and EnsLoes5 read as one phrase with a count between them. EnsLoes5 starts with
        ' a space.
        X_EnsLoes4 = "Konsistenz in mindestens "
        X_EnsLoes5 = " Mitglied(ern)"
        ' Header with six slash-separated columns.
        X_EnsLoes6 = "Nr./Code/kritisches Mitglied/Inkonsistenz/Gewicht/Konsistente Mitglieder"

        ' Two lines split by an LF plus CR pair.
        X_EinflAna_MaxSzen = "Maximale Szenarienzahl überschritten." & vbLf & Chr(13) & "Auswertung abgebrochen."

        ' A single phrase.
        X_Pathway = "Pfadanalyse"

        ' Leading space. The texts below are the captions of the evaluation options.
        X_frmOptAus = " Auswertungs-Optionen"
        X_frmOptAus_lblDiagonale = "Diagonalelemente"
        X_frmOptAus_Gewicht = "Gewichte berechnen"
        ' The three weight options that follow the Gewicht heading.
        X_frmOptAus_Gewicht_a = "keine"
        X_frmOptAus_Gewicht_b = "Raumgewichte"
        X_frmOptAus_Gewicht_c = "Attraktorgewichte"
        X_frmOptAus_Zyklen = "Zyklen mitbestimmen"
        X_frmOptAus_SelMan = "Auswahlmanager"
        X_frmOptAus_frmKons = "Konsistenz"
        ' The three consistency captions. opt3 ends with a colon for a numeric value.
        X_frmOptAus_opt1 = "Starke Konsistenz"
        X_frmOptAus_opt2 = "Schwache Konsistenz"
        X_frmOptAus_opt3 = "Max. Inkonsistenz:"
        X_frmOptAus_Suk = "Sukzession"
        ' The five succession captions, Suk1 to Suk5.
        X_frmOptAus_Suk1 = "Global"
        X_frmOptAus_Suk2 = "Lokal"
        X_frmOptAus_Suk3 = "Inkrementell"
        X_frmOptAus_Suk4 = "Adiabatisch"
        X_frmOptAus_Suk5 = "Stochastisch"
        X_frmOptAus_frmLoes = "Lösungssuche"
        ' opt4 and opt5 follow the frmLoes heading. opt5 ends with a colon for the number of runs.
        X_frmOptAus_opt4 = "Vollständig"
        X_frmOptAus_opt5 = "Monte Carlo:"

        ' Leading space, as in the evaluation options title.
        X_frmFont = " Ausgabe-Optionen"
        X_frmFont_lblFont = "Bildschirm-Schriftgrad"
        X_frmFont_frmForm = "Ausgabe-Form"
        ' opt4 is assigned between opt1 and opt2. Their access keys are C, T, K and L.
        X_frmFont_opt1 = "&Codiert"
        X_frmFont_opt4 = "Code und &Titel"
        X_frmFont_opt2 = "&Kurznamen"
        X_frmFont_opt3 = "&Langnamen"
        X_frmFont_frmSort = "Sortierung der Szenarien"
        X_frmFont_optKeine = "K&eine"
        ' Co&de uses d because &Codiert on the same form already claims C.
        X_frmFont_optCode = "Co&de"
        X_frmFont_optGewicht = "&Gewicht"
        ' Ko&nsistenzwert uses n because &Kurznamen on the same form already claims K.
        X_frmFont_optK = "Ko&nsistenzwert"
        X_frmFont_optID = "&Ink. Deskriptoren"
        X_frmFont_optWT = "&Wirkungstotale"
        ' Access key D.
        X_frmFont_Datei = "&Datei"
        ' A notice without a trailing colon.
        X_ProtDatei = "Ergebnisausgabe erfolgt in Datei"
        ' Captions without access keys.
        X_Leerspalte = "Leere Spalten ausblenden"
        X_Leersektor = "Leere Felder ausblenden"
        X_ExpBalRow = "Export Bilanzzeile"
        X_frmFont_Display = "Darstellung"
        X_frmFont_CIFormat = "Cross-Impact Format"
        X_frmFont_Number = "Zahlen"
        X_frmFont_Points = "Zeichen"

        ' The first caption switches the manager off. Each of the two pairs after it names a mode
        ' and then its value.
        X_frmConSelMan_On = "Auswahlmanager deaktiviert"
        X_frmConSelMan_Div = "Steuerung über Szenariendistanz"
        X_frmConSelMan_DivTxt = "Minimale Distanz"
        X_frmConSelMan_Num = "Steuerung über Szenarienzahl"
        X_frmConSelMan_NumTxt = "Szenarienzahl"

        ' Ends with a space. SelMan_2 and SelMan_3 each open a parenthesis inside the text.
        X_SelMan_1 = "Auswahlmanager aktiviert "
        X_SelMan_2 = "(feste Szenarienzahl, erreichte minimale Szenariendistanz"
        X_SelMan_3 = "(minimale Szenariendistanz"
        X_SelMan_4 = "Selektiert:"
        ' Msg_1 repeats the hint about 'Max. Inkonsistenz' that Proto13b also gives.
        X_SelMan_Msg_1 = "Anzahl der angeforderten Szenarien übersteigt die Zahl vorhandener Szenarien. Erhöhen Sie den Auswertungsparameter 'Max. Inkonsistenz' um Szenarien zu erhalten."
        X_SelMan_Msg_2 = "Angeforderte Szenariendistanz nicht erfüllbar. Der Wert wurde korrigiert."
        X_SelMan_Msg_3 = "Minimal drei Szenarien erforderlich um den Auswahlmanager zu verwenden."

        ' A title followed by the four type captions.
        X_Muster_Titel = "Typen"
        X_frmMuster_DesTyp1 = "&Mehrwertig"
        X_frmMuster_DesTyp2 = "E&reignis"
        X_frmMuster_DesTyp3 = "&Polar-2"
        X_frmMuster_DesTyp4 = "&Polar-3"
        ' Two lines, with the second in parentheses.
        X_TypChange = "Typ einstellen?" & vbLf & "(Daten werden geändert)"

        ' Ends with an ellipsis. The other workbook texts are plain words and fragments.
        X_WorkBook_01 = "Erstelle Arbeitsbuch..."
        X_WorkBook_02 = "Arbeitsbuch"
        ' Ends with a space. The next two texts hold "Zeilen" and "Spalten".
        X_WorkBook_03 = "Sortiert nach "
        X_WorkBook_04 = "Zeilen"
        X_WorkBook_05 = "Spalten"
        X_WorkBook_06 = "Inhalt"
        X_WorkBook_07 = "Deskriptor-Definitionen"
        X_WorkBook_08 = "Kapitel"
        ' Ends with a space. Texts 10 and 11 hold "von" and "auf" without spaces.
        X_WorkBook_09 = "Einflüsse "
        X_WorkBook_10 = "von"
        X_WorkBook_11 = "auf"
        ' Ends with a space so that a number or name can follow.
        X_WorkBook_12 = "Blatt "
        X_WorkBook_13 = "Einfluss von "
        X_WorkBook_14 = "Definition von "
        X_WorkBook_15 = "Erläuterungen zur Einflussbeziehung"
        X_WorkBook_16 = "Vorschau Arbeitsbuch"
        ' Must stay after the With block above. It copies the menu label that block has just set,
        ' so moving it earlier would pick up the label of the language selected before.
        X_BookOfReasons_02 = frmMain.mnuBookOfReasons.Text

        ' Only a file name, with no folder. The Spanish routine uses the English file.
        X_Hilfe = "ScenarioWizard_dt.chm"
        ' The limit of 9,22 10E18 matches Long.MaxValue (9,223,372,036,854,775,807). Keep the
        ' figure identical in all three language routines.
        X_Overflow = "Die Matrix überschreitet die für vollständige" & vbLf & Chr(13) & "Auswertungen zulässige Maximalzahl von" & vbLf & Chr(13) & "9,22 10E18 Kombinationsmöglichkeiten." & vbLf & Chr(13) & "Verwenden Sie die Auswertungsoption 'Monte-Carlo'."

        ' Labels ending with ": ".
        X_PInfo_Name = "Projektname: "
        X_PInfo_DesZahl = "Zahl der Deskriptoren: "
        X_PInfo_ZusZahl = "Gesamtzahl der Varianten: "
        ' ZusVek_a and ZusVek_b enclose a number. With 3 between them they read "  Zahl der
        ' Deskriptoren mit 3 Varianten: ".
        X_PInfo_ZusVek_a = "  Zahl der Deskriptoren mit "
        X_PInfo_ZusVek_b = " Varianten: "
        ' Ends with ": ".
        X_PInfo_NConfig = "Zahl der Konfigurationen: "
        ' These are fragments of one sentence with numbers inserted between them, as in "3 von 12
        ' Bewertungssektoren (...) enthalten keine Cross-Impacts". EmptySec_b opens the
        ' parenthesis that EmptySec_c closes. The leading and trailing spaces separate the
        ' inserted values.
        X_PInfo_EmptySec_a = " von "
        X_PInfo_EmptySec_b = " Bewertungssektoren ("
        X_PInfo_EmptySec_c = ") enthalten keine Cross-Impacts"
        ' With 144 placed between CI_a and CI_b, the two read "Die Matrix enthält 144
        ' Bewertungszellen".
        X_PInfo_CI_a = "Die Matrix enthält "
        X_PInfo_CI_b = " Bewertungszellen"
        ' CI_c opens a parenthesis that CI_d or CI_e closes after an inserted value.
        X_PInfo_CI_c = " Zellen ("
        X_PInfo_CI_d = ") tragen das Cross-Impact Urteil "
        X_PInfo_CI_e = " ) tragen andere Cross-Impact Urteile"

        ' ADes_a stands alone. ADes_b and ADes_c end with a colon, ahead of a list.
        X_PInfo_ADes_a = "Das Projekt enthält keine autonomen Deskriptoren"
        X_PInfo_ADes_b = "Das Projekt enthält folgende autonomen Deskriptoren:"
        X_PInfo_ADes_c = "und folgende sekundär autonomen Deskriptoren:"
        ' Follows the pattern of the ADes texts, this time for passive descriptors.
        X_PInfo_PDes_a = "Das Projekt enthält keine passiven Deskriptoren"
        X_PInfo_PDes_b = "Das Projekt enthält folgende passive Deskriptoren:"
        X_PInfo_PDes_c = "und folgende sekundär passiven Deskriptoren:"

        ' Same text as X_Fig_Bilanz.
        X_Report(41) = "Impact Summe "

        ' Matches the mnuPresentation label.
        X_Pres_Titel = "Präsentation"
        X_PresMenuAbout = "Einführung"
        X_PresMenuDes = "Deskriptoren"
        X_PresMenuData = "Daten"
        X_PresMenuTab = "Szenario Tableau"
        X_PresMenuInside = "Szenarien untersuchen"
        X_PresMenuMy = "Mein Szenario"
        ' Check1 and Check2 are the on and off captions of one setting.
        X_PresConsCheck1 = "Konsistenztest aktivieren"
        X_PresConsCheck2 = "Konsistenztest deaktivieren"
        ' Three choices: text, data, or both.
        X_PresData1 = "Text"
        X_PresData2 = "Daten"
        X_PresData3 = "Text und Daten"
        X_PresSave = "Transfer"

        ' Leading space like the other window titles.
        X_Info = " Über ScenarioWizard"
        X_Info_lblInfo1 = "ScenarioWizard 4.31"
        ' Two lines split by LF plus CR.
        X_Info_lblInfo2 = "Programm zur qualitativen Szenarioanalyse" & vbLf & Chr(13) & "mit der Cross-Impact-Bilanz Methode (CIB)"
        ' Each line of this block is separated from the next by the same LF plus CR pair.
        X_Info_lblInfo3 = "Copyright 2001-2018:" & vbLf & Chr(13) & "Max Mustermann" & vbLf & Chr(13) & "SPIX" & vbLf & Chr(13) & "Musterinstitut Planungsstudien" & vbLf & Chr(13) & "Musterakademie" & vbLf & Chr(13) & "www.institute.example" & vbLf & Chr(13) & "www.scenarios.example"

    End Sub

    ''' <summary>
    ''' English counterpart of Sprache_Deutsch, setting Sprache to 2. Texts it does not assign keep
    ''' the previous language's value.
    ''' </summary>
    Sub Sprache_Englisch()
        Sprache = 2
        ' Same layout as the German start texts, with two lines each.
        X_Start_lblFentezo = "Sample Planning Institute" & vbLf & Chr(13) & "Sample Academy"
        X_Start_lblEnsys = "ScenarioWizard 4.31"
        X_Start_lblProgramm = "Constructing consistent scenarios" & vbLf & Chr(13) & "using Cross-Impact Balance Analysis"
        With frmMain
            ' The English access keys are F, E, A, O and I, again all different.
            .mnuDatei.Text = "&File"
            .mnuLaden.Text = "Load..."
            ' Same "..." continuation pattern as in German.
            .mnuScWLaden.Text = "...project file"
            .mnuDzlLaden.Text = "...descriptor variant list"
            .mnuCimLaden.Text = "...cross-impact matrix"
            .mnuEnsembleLaden.Text = "...ensemble"
            .mnuSlmLaden.Text = "...solution set"
            .mnuImport.Text = "Import..."
            .mnuImportCSV.Text = "...csv file"
            .mnuSpeichern.Text = "Save..."
            .mnuDzlSpeichern.Text = "...project file"
            .mnuExport.Text = "...export"
            .mnuEnde.Text = "Exit"
            .mnuBearbeiten.Text = "&Edit"
            .mnuDzlBearbeiten.Text = "Analysis structure"
            .mnuCiBearbeiten.Text = "Cross-impact matrix"
            ' English says "section" where German has "Sektor".
            .mnuCISector.Text = "Cross-impact section"
            .mnuCiStandard.Text = "Standardization"
            .mnuStandardTest.Text = "Check standardization"
            .mnuStandardExec.Text = "Execute standardization"
            .mnuFaktor.Text = "Factor multiplication"
            .mnuTransponieren.Text = "Transpose"
            .mnuCiEnsMit.Text = "Ensemble sum"
            .mnuCIEnsDis.Text = "Ensemble dissent"
            .mnuEnsDisStdDev.Text = "Standard deviations"
            .mnuEnsDisSigns.Text = "Sign deviations"
            .mnuZufall.Text = "Random matrix"
            .mnuZusBest.Text = "Force variant"
            .mnuKommentareZeigen.Text = "Show comments"
            ' Access key A, as in German.
            .mnuAuswertung.Text = "&Analyse"
            .mnuCiStatAtt.Text = "Consistent scenarios"
            .mnuCiEinzel.Text = "Impact balances"
            .mnuKonsStat.Text = "Statistics"
            .mnuEinflAna.Text = "Influence assessment"
            .mnuEinflAnaDes.Text = "Descriptors"
            .mnuEinflAnaZusP.Text = "Force states"
            .mnuEinflAnaZusM.Text = "Exclude states"
            .mnuProfilAnaP.Text = "Influence profile"
            .mnuKorrelationen.Text = "Correlations"
            ' The wording differs from the German "Aktiv-Passiv-Summen", but it labels the same
            ' menu item.
            .mnuSystemGrid.Text = "System-Grid"
            .mnuOptionen.Text = "&Options"
            .mnuOptAus.Text = "Evaluation options"
            .mnuSchrift.Text = "Output options"
            .mnuDesTyp.Text = "Descriptor type"
            .mnuConSelMan.Text = "Selection manager"
            .mnuSprache.Text = "Language"
            ' The language items, named in English here.
            .GermanToolStripMenuItem.Text = "German"
            .EnglishToolStripMenuItem.Text = "English"
            .SpanishToolStripMenuItem.Text = "Spanish"
            ' No access key, as in German.
            .mnuBooks.Text = "Books"
            .mnuBooksWorkbookColumns.Text = "Workbook sorted by cols"
            .mnuBooksWorkbookRows.Text = "Workbook sorted by rows"
            .mnuBookOfReasons.Text = "Book of Reasons"
            .mnuPresentation.Text = "Presenter"
            .mnuInfo.Text = "&Info"
            ' The English help label. X_Hilfe near the end points to the English file.
            .mnuHilfe.Text = "Help"
            .mnuProjectInfo.Text = "Project information"
            .mnuUeber.Text = "About ScenarioWizard"
            .mnuReset.Text = "Reset"
            .mnuResetComment.Text = "...Clear comments"
            .mnuResetCI.Text = "...Clear cross-impact data"
            .mnuResetScW.Text = "...Reset ScenarioWizard"
            ' The same nine tooltips as in German.
            .ToolStripButton1.ToolTipText = "Load project"
            .ToolStripButton3.ToolTipText = "Save project"
            .ToolStripButton4.ToolTipText = "Edit structure"
            .ToolStripButton5.ToolTipText = "Edit matrix"
            .ToolStripButton2.ToolTipText = "Edit section"
            .ToolStripButton6.ToolTipText = "Find consistent scenarios"
            .ToolStripButton8.ToolTipText = "Impact balance"
            .ToolStripButton9.ToolTipText = "Evaluation options"
            .ToolStripButton10.ToolTipText = "Output options"
        End With

        'Fensterspezifisch    
        SCWFilter = "Project file (*.scw)|*.scw|All files (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        SCWTitelL = "Load project file"
        ' In English, X_WarnDzl and X_WarnCim use this same two-line text.
        X_WarnScw = "Unstored data will be overwritten!" & vbLf & "Continue loading procedure?"

        ' The same two-pair filter format as SCWFilter.
        DZLFilter = "DZL-List (*.dzl)|*.dzl|All Files (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        DZLTitelL = "Load descriptor variant list"
        X_WarnDzl = "Unstored data will be overwritten!" & vbLf & "Continue loading procedure?"

        ' Single-line error texts.
        Signaturfehler = "No ScenarioWizard file"
        Ladefehler = "Abandon loading procedure!"

        CIMFilter = "CI-Matrices (*.cim)|*.cim|All Files (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        CIMTitelL = "Load cross-impact matrix"

        X_WarnCim = "Unstored data will be overwritten!" & vbLf & "Continue loading procedure?"

        ' The English counterparts of DesFehler and ZusFehler.
        DesFehler = "Invalid number of descriptors"
        ZusFehler = "Invalid variant structure"
        ' Leading space, as in German.
        X_EnsLad = " Select ensemble members"
        X_EnsLad_lbl1 = "Directory:"
        X_EnsLad_lbl2 = "File:"
        X_EnsLad_lbl3 = "Ensemble:"
        ' A&ll uses L because &Add in the same dialog already claims A.
        X_EnsLad_cmdAlle = "A&ll"
        ' Access keys C, O, R and A. Together with L from A&ll, all five are different.
        X_EnsLad_cmdBreak = "&Cancel"
        X_EnsLad_cmdOK = "&OK"
        X_EnsLad_cmdWeg = "&Remove"
        X_EnsLad_cmdZu = "&Add"
        ' A description only, without the |pattern half.
        EnsFilter1 = "All project files (*.scw)"
        EnsFilter2 = "All Files (*.*)"

        SLMFilter = "Solution sets (*.sl)|*.sl|All files (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird

        SLMTitel = "Load solution set"
        ' No spaces around the slashes here, unlike the German header. Both have six columns.
        SLMProtokoll = "No./Code/Weight/Consistency value/Inconsistency count/Total impact score"
        ' "n.a." fills the last two of the six columns.
        SLMProtokollE = "No./Code/Weight/Inconsistency/n.a./n.a."
        ' Same first line as the other English load warnings.
        X_WarnDzlCim = "Unstored data will be overwritten!" & vbLf & "Continue import procedure?"
        SCWTitelS = "Save project file"
        DZLTitelS = "Save descriptor variant list"
        Speicherfehler = "Abandon saving procedure!"
        CIMTitelS = "Save cross-impact matrix"

        ' In English each reset prompt ends with the same second line.
        X_ResetComment = "Clear notes?" & vbLf & "Unstored data will be deleted."
        X_ResetCI = "Clear cross-impact data?" & vbLf & "Unstored data will be deleted."
        X_ResetScW = "Reset ScenarioWizard?" & vbLf & "Unstored data will be deleted."

        ' Ends with two vbLf, like the German text.
        X_Warn = "Store your data" & vbLf & "before closing the program." & vbLf & vbLf
        X_Ende = "Close ScenarioWizard?"

        X_CimEnde = "Discard changes?"
        ' Access keys Y and N.
        X_Ja = "&Yes"
        X_Nein = "&No"
        ' Two lines, with the second in parentheses.
        X_DzlEdit_msg1 = "Co-edit CIM?" & vbLf & "(otherwise cleared)"
        X_DzlEdit_msg2 = " Edit dal"
        X_DzlEdit = " Edit analysis structure"
        X_DzlEdit_cmdCut = "&Delete"
        X_DzlEdit_cmdEnde = "&Close"
        X_DzlEdit_cmdNeu = "&Insert"
        X_DzlEdit_cmdKNamen = "&Short"
        ' &Long can take L here because the English delete button uses D. German has to use Lan&g,
        ' since &Löschen already takes L.
        X_DzlEdit_cmdLNamen = "&Long"
        X_DzlEdit_cmdColor = "&Color"
        X_DzlEdit_DesFeld = "Descriptors:"
        X_DzlEdit_ZusFeld = "variants of "
        X_DzlEdit_msg3 = "variant ["
        X_DzlEdit_msg4 = "descriptor ["
        X_DzlEdit_msg5 = "]?"
        ' Names the forbidden characters in words, as German does.
        X_DzlEdit_msg6 = "Comma and double quotation marks are not permitted in descriptor- and variant-names"
        X_DzlEdit_msg7 = "Max. number of states reached"
        X_DzlEdit_msg8 = "Delete "

        ' Access keys r, A and C.
        X_Edit_cmdDruck = "P&rint"
        X_Edit_cmdEnde = "&Accept"
        X_Edit_cmdTest = "&Check"

        X_PInfo = "Project description"
        ' Same "section" wording as mnuCISector.
        X_EditSec_Name = "Edit section"
        X_EditSec_Tit1 = "Impact of"
        X_EditSec_Tit3 = "on"
        X_EditSec_SelRow = "Select row (impact source)"
        X_EditSec_SelCol = "Select column (impact target)"
        X_EditSec_Exp = "Explanations:"
        ' The same ": " suffix form as in German.
        X_Quota1 = ": no data, no text"
        X_Quota2 = ": data or text"
        X_Quota3 = ": data and text"

        ' Two-line messages, as in German.
        X_Standard_msg1 = "No standardization needed." & vbLf & "Abandon standardization!"
        X_Standard_msg2 = "Standardization needed." & vbLf & "Execute?"
        X_Faktor = " Factor multiplication"
        X_Faktor_lblFaktor = "Factor:"
        X_Ensemble_Mittel = "Ensemble mean"
        X_Ensemble_Dissens = "Ensemble dissent"

        ' Two lines: a warning and a short question.
        X_WarnZufall = "Cross-Impact Matrix will be overwritten!" & vbLf & "Continue?"
        ' Uses vbCrLf like the German text, but without an indent on the second line.
        X_Zufall = "No random matrix generated." & vbCrLf & "Number of variants exceeds max. value"

        X_Zusbest = " Force variant"

        ' Leading space like the other English titles.
        X_frmSAusgabe = " Evaluation protocol"
        X_frmWAusgabe = " Protocol in preparation - Please wait."
        X_frmSAusgabe_Drucken = "Print"
        ' IB and Rp replace the German WB and Ko.
        X_frmSAusgabe_SA = "IB"
        X_frmSAusgabe_LT = "Txt"
        X_frmSAusgabe_Ko = "Rp"
        X_frmSAusgabe_Speichern = "Save"
        X_frmSAusgabe_Filter = "Filter"
        X_frmSAusgabe_Statistik = "Statistics"
        X_frmSAusgabe_Tableau = "Tableau"
        ' Ends with a space so that the matrix name can follow.
        X_frmSAusgabe_Proto1 = "Consistent scenarios of CI matrix "
        X_frmSAusgabe_Proto2 = "Strong consistency"
        X_frmSAusgabe_Proto3 = "Weak consistency"
        X_frmSAusgabe_Proto4 = "Max. inconsistency per descriptor: "
        X_frmSAusgabe_Proto5 = "Points:"
        X_frmSAusgabe_Proto6 = "Forced states:"
        X_frmSAusgabe_Proto6a = "Filter states:"
        X_frmSAusgabe_Proto7 = "Scenarios not completely detected!"
        ' The same six columns as the German Proto8, without spaces around the slashes.
        X_frmSAusgabe_Proto8 = "No./Code/Weight/Consistency value/Total impact score/Titel"
        X_frmSAusgabe_Proto17 = "No./Code/Weight/Consistency value/Inconsistency count/Total impact score/Titel"
        X_frmSAusgabe_Proto18 = "No./Code/Consistency value/Total impact score/Titel"
        X_frmSAusgabe_Proto19 = "No./Code/Consistency value/Inconsistency count/Total impact score/Titel"
        ' Three columns only.
        X_frmSAusgabe_Proto20 = "No./Code/Titel"
        X_frmSAusgabe_Proto9 = "Scenario No."
        ' "Scenario Titel" is 14 characters plus 4 spaces, 18 in all, the same width as the padded
        ' labels below.
        X_frmSAusgabe_Proto9a = "Scenario Titel    : "
        ' Each label is 18 characters before ": ". For example, "Weight" (6) takes 12 spaces and
        ' "Total impact score" takes none, so the values line up.
        X_frmSAusgabe_Proto10 = "Weight            : "
        X_frmSAusgabe_Proto11 = "Consistency value : "
        X_frmSAusgabe_Proto16 = "Incons. descript. : "
        X_frmSAusgabe_Proto12 = "Total impact score: "
        ' As in German, Proto13b follows after a value.
        X_frmSAusgabe_Proto13a = "No scenarios of inconsistency grade"
        ' Two literals joined with & on one line, with the same two LF plus CR pairs as the German
        ' text.
        X_frmSAusgabe_Proto13b = " !" & vbLf & Chr(13) & vbLf & Chr(13) & "Consider to increase the evaluation " & "parameter 'Max. inconsistency'."
        ' Ends with ">= ".
        X_frmSAusgabe_Proto14 = "Consistent scenarios with total impact score >= "
        X_frmSAusgabe_Proto15 = "Monte-Carlo solver. Number of runs:"
        X_frmProgress = " Computing ..."
        X_SLM = "Solution set"
        X_SaveSLM = "Save solution set"
        ' Same text as Proto9.
        X_TableauHeadrow = "Scenario No."

        ' The three tableau captions.
        X_frmTableau_Sort = "Sort"
        X_frmTableau_lblSznWahl = "Move scenario no."
        X_frmTableau_lblDesWahl = "Move descriptor"
        X_SystemGrid_Active = "Active sum"
        X_SystemGrid_Passive = "Passive sum"

        ' Leading space.
        X_frmOptEnsStat = " Options - variant frequencies"
        X_frmOptEnsStat_optGew = "&Weighted"
        X_frmOptEnsStat_optUng = "&Unweighted"
        ' Access keys W, U, F, d, T and C across this group.
        X_frmOptEnsStat_optAbs = "&Frequencies"
        X_frmOptEnsStat_optRel = "F. &differences"
        X_frmOptEnsStat_optText = "&Text"
        X_frmOptEnsStat_optGraf = "&Chart"

        ' Leading space and trailing colon, as in German.
        X_Zusstat1 = " (weighted):"
        X_Zusstat2 = " (unweighted):"
        X_Zusstat3 = "Frequencies of variants"

        X_frmGrafik = " Frequencies of variants"


        ' Leading backslash as in German, with a different file name.
        X_GSpeicher1 = "\Graphic.bmp"
        X_GSpeicher2 = "Bitmap files (*.bmp)|*.bmp|All Files (*.*)|*.*"
        X_GSpeicher3 = "Save graphic"
        X_GSpeicher4 = "Error - Save graphic"

        X_Filter_frm = " Filter"
        ' Ends with a colon.
        X_Filter_lbl = "Min. total impact score:"

        ' Same text as X_frmSAusgabe.
        X_frmAusgabe = " Evaluation protocol"
        X_frmAusgabe_cmdDruck = "&Print"
        X_frmAusgabe_cmdExit = "&Close"

        ' Ends with a space so that the matrix name can follow.
        X_AlleAttraktoren1 = "Scenarios (including cyclic scenarios) of CI matrix "
        X_AlleAttraktoren2 = "Scenario no."
        X_AlleAttraktoren3 = "Period not detected completely. Weight:"
        X_AlleAttraktoren4 = "Period:"
        X_AlleAttraktoren5 = "Weight:"

        ' Leading space.
        X_frmSchritt = " Impact balances"
        ' Access keys S, P and E, the same as in German.
        X_frmSchritt_cmdTest1 = "&Succession"
        X_frmSchritt_Titel = "Selection:"
        X_frmSchritt_Komm = "Report"
        X_frmSchritt_Bilanz = "Balance:"
        X_frmSchritt_Prot = "&Protocol"
        X_frmSchritt_Exp = "&Export"
        X_frmSchritt_OptRows = "Hide inactive rows"

        X_frmSukProt_Titel = " Succession protocol"

        X_UseComment = "Use cross-impact comments?"
        X_Fig_Bilanz = "Impact score "

        ' KonsStat1, 3 and 5 are titles with a colon. 2 and 4 are column headers.
        X_KonsStat1 = "Inconsistency statistics:"
        X_KonsStat2 = "Inconsistency  Frequency      Better scen.   Worse scen."
        X_KonsStat3 = "Total impact score statistics:"
        X_KonsStat4 = "   Score       Frequency      Worse scen.    Better scen."
        X_KonsStat5 = "Bias statistics:"

        ' Leading space.
        X_frmOptEnsLoe = " Ensemble solutions"
        X_frmOptEnsLoe_lbl1 = "All scenarios with consistency for at least"
        X_frmOptEnsLoe_lbl2 = "ensemble member(s)"
        X_frmOptEnsLoe_cmdOK = "&Start"

        X_EnsLoes1 = "No solutions!"
        X_EnsLoes2 = "Ensemble members:"
        X_EnsLoes3 = "Scenarios not detected completely!"
        ' EnsLoes4 and EnsLoes5 read as one phrase with a count between them.
        X_EnsLoes4 = "Consistency for at least "
        X_EnsLoes5 = " member(s)"
        ' Six columns, as in German.
        X_EnsLoes6 = "No./Code/Critical member/Inconsistency/Weight/Consistent members"

        ' Two lines split by LF plus CR.
        X_EinflAna_MaxSzen = "Max. number of scenarios exceeded." & vbLf & Chr(13) & "Calculation aborted."

        X_Pathway = "Pathway analysis"

        ' Leading space.
        X_frmOptAus = " Evaluation options"
        X_frmOptAus_lblDiagonale = "Diagonal elements"
        X_frmOptAus_Gewicht = "Calculate weights"
        ' The three weight captions.
        X_frmOptAus_Gewicht_a = "None"
        X_frmOptAus_Gewicht_b = "Volume weights"
        X_frmOptAus_Gewicht_c = "Attractor weights"
        X_frmOptAus_Zyklen = "Calculate cycles"
        X_frmOptAus_SelMan = "Selection manager"
        X_frmOptAus_frmKons = "Consistency"
        X_frmOptAus_opt1 = "Strong consistency"
        X_frmOptAus_opt2 = "Weak consistency"
        X_frmOptAus_opt3 = "Max. inconsistency:"
        X_frmOptAus_Suk = "Succession"
        ' The five succession captions.
        X_frmOptAus_Suk1 = "Global"
        X_frmOptAus_Suk2 = "Local"
        X_frmOptAus_Suk3 = "Incremental"
        X_frmOptAus_Suk4 = "Adiabatic"
        X_frmOptAus_Suk5 = "Stochastic"
        X_frmOptAus_frmLoes = "Solver"
        X_frmOptAus_opt4 = "Complete"
        X_frmOptAus_opt5 = "Monte Carlo:"

        ' Leading space.
        X_frmFont = " Output options"
        X_frmFont_lblFont = "Display font"
        X_frmFont_frmForm = "Output format"
        ' Access keys C, h, S and L for the four format captions, assigned in the order opt1,
        ' opt4, opt2, opt3.
        X_frmFont_opt1 = "&Code"
        X_frmFont_opt4 = "Code and &header"
        X_frmFont_opt2 = "&Short name"
        X_frmFont_opt3 = "&Long name"
        X_frmFont_frmSort = "Sorting of scenarios"
        X_frmFont_optKeine = "&None"
        ' Co&de uses d because &Code (opt1) on the same form already claims C.
        X_frmFont_optCode = "Co&de"
        X_frmFont_optGewicht = "&Weight"
        ' C&onsistency uses o because &Code already claims C.
        X_frmFont_optK = "C&onsistency"
        X_frmFont_optID = "&Incon. descriptors"
        X_frmFont_optWT = "&Total impact score"
        ' Access key F.
        X_frmFont_Datei = "&File"
        X_ProtDatei = "Results will be stored in a file"
        X_Leerspalte = "Hide empty columns"
        X_Leersektor = "Hide empty sections"
        X_ExpBalRow = "Export balance row"
        X_frmFont_Display = "Display"
        X_frmFont_CIFormat = "Cross-impact format"
        X_frmFont_Number = "Number"
        X_frmFont_Points = "Sign"

        ' Manager captions, as in German.
        X_frmConSelMan_On = "Selection manager deactivated"
        X_frmConSelMan_Div = "Select by scenario distance"
        X_frmConSelMan_DivTxt = "Minimum distance"
        X_frmConSelMan_Num = "Select by number of scenarios"
        X_frmConSelMan_NumTxt = "Number of scenarios"

        ' Ends with a space. 2 and 3 open a parenthesis inside the text.
        X_SelMan_1 = "Selection manager activated "
        X_SelMan_2 = "(fixed number of scenarios, minimum scenario distance"
        X_SelMan_3 = "(minimum scenario distance"
        X_SelMan_4 = "Selected:"
        X_SelMan_Msg_1 = "Requested number of scenarios exceeds number of available scenarios. Consider to increase the evaluation parameter 'Max. inconsistency'."
        X_SelMan_Msg_2 = "Requested scenario distance not feasable. Minimum distance value adjusted."
        X_SelMan_Msg_3 = "Use of the SelectionManager requires three or more scenarios."

        ' A title followed by four type captions.
        X_Muster_Titel = "Types"
        X_frmMuster_DesTyp1 = "&Multi variant"
        X_frmMuster_DesTyp2 = "&Event"
        X_frmMuster_DesTyp3 = "&Polar-2"
        X_frmMuster_DesTyp4 = "&Polar-3"
        X_TypChange = "Execute typ operation?" & vbLf & "(Data will be modified)"

        X_WorkBook_01 = "Generate Workbook..."
        X_WorkBook_02 = "Workbook"
        ' Lower case and ending with a space. "rows" and "columns" are the next two texts.
        X_WorkBook_03 = "sorted by "
        X_WorkBook_04 = "rows"
        X_WorkBook_05 = "columns"
        X_WorkBook_06 = "Content"
        X_WorkBook_07 = "Descriptor definitions"
        X_WorkBook_08 = "Chapter"
        X_WorkBook_09 = "Impacts "
        X_WorkBook_10 = "of"
        X_WorkBook_11 = "on"
        X_WorkBook_12 = "Section "
        X_WorkBook_13 = "Impact of "
        X_WorkBook_14 = "Definition of "
        X_WorkBook_15 = "Explantions"
        X_WorkBook_16 = "Workbook preview"
        ' Must follow the With block, which sets mnuBookOfReasons.Text to the English label that
        ' is copied here.
        X_BookOfReasons_02 = frmMain.mnuBookOfReasons.Text

        ' The Spanish routine uses this file as well.
        X_Hilfe = "ScenarioWizard_en.chm"
        ' Four lines split by LF plus CR, with the same 9,22 10E18 figure as German.
        X_Overflow = "The matrix exceeds the maximum number" & vbLf & Chr(13) & "of 9,22 10E18 possible combinations." & vbLf & Chr(13) & "A complete evaluation is not possible." & vbLf & Chr(13) & "Use the evaluation option 'Monte-Carlo'."

        ' Label fragments in the same slots and spacing as in German.
        X_PInfo_Name = "Project name: "
        X_PInfo_DesZahl = "Number of descriptors: "
        X_PInfo_ZusZahl = "Total number of variants: "
        X_PInfo_ZusVek_a = "  Number of descriptors with "
        X_PInfo_ZusVek_b = " variants: "
        X_PInfo_NConfig = "Total number of configurations: "
        ' EmptySec fragments with spaces at their joins.
        X_PInfo_EmptySec_a = " out of "
        X_PInfo_EmptySec_b = " judgment sections ("
        X_PInfo_EmptySec_c = ") are empty"
        X_PInfo_CI_a = "The matrix consists of "
        X_PInfo_CI_b = " judgment cells"
        X_PInfo_CI_c = " cells ("
        X_PInfo_CI_d = ") contain the cross-impact judgment "
        X_PInfo_CI_e = " ) contain other cross-impact judgments"
        ' As in German, the ADes and PDes texts each give one stand-alone sentence and two list
        ' headings.
        X_PInfo_ADes_a = "The project doesn't contain any autonomous descriptors"
        X_PInfo_ADes_b = "The project contains the following autonomous descriptors:"
        X_PInfo_ADes_c = "and the following secondary autonomous descriptors:"
        X_PInfo_PDes_a = "The project doesn't contain any passive descriptors"
        X_PInfo_PDes_b = "The project contains the following passive descriptors:"
        X_PInfo_PDes_c = "and the following secondary passive descriptors:"
        ' Same text as X_Fig_Bilanz in this routine.
        X_Report(41) = "Impact score "

        ' Matches the mnuPresentation label.
        X_Pres_Titel = "Presenter"
        X_PresMenuAbout = "About"
        X_PresMenuDes = "Descriptors"
        X_PresMenuData = "Database"
        X_PresMenuTab = "Scenario Tableau"
        X_PresMenuInside = "Inside the Scenarios"
        X_PresMenuMy = "My Scenario"
        X_PresConsCheck1 = "Activate consistency check"
        X_PresConsCheck2 = "Deactivate consistency check"
        X_PresData1 = "Text"
        X_PresData2 = "Data"
        X_PresData3 = "Text and data"
        X_PresSave = "Transfer"

        ' Leading space.
        X_Info = " About ScenarioWizard"
        X_Info_lblInfo1 = "ScenarioWizard 4.31"
        ' The same two lines as the English X_Start_lblProgramm, with "(CIB)" added.
        X_Info_lblInfo2 = "Constructing consistent scenarios" & vbLf & Chr(13) & "using Cross-Impact Balance Analysis (CIB)"
        X_Info_lblInfo3 = "Copyright 2001-2018:" & vbLf & Chr(13) & "Max Mustermann" & vbLf & Chr(13) & "SPIX" & vbLf & Chr(13) & "Sample Planning Institute" & vbLf & Chr(13) & "Sample Academy" & vbLf & Chr(13) & "www.institute.example" & vbLf & Chr(13) & "www.scenarios.example"
    End Sub

    ''' <summary>
    ''' Spanish counterpart, setting Sprache to 3. It is the only routine that fills X_Report slots
    ''' 1 to 95. Texts it does not assign keep the previous language's value.
    ''' </summary>
    Sub Sprache_Spanisch()
        Sprache = 3
        ' Same layout as the other start texts.
        X_Start_lblFentezo = "Instituto Ejemplo" & vbLf & Chr(13) & "Academia Ejemplo"
        X_Start_lblEnsys = "ScenarioWizard 4.31"
        X_Start_lblProgramm = "Construyendo Escenarios consistentes" & vbLf & Chr(13) & "utilizando el Análisis de Balance de Cross-Impact"
        With frmMain
            .mnuDatei.Text = "Archivo"
            .mnuLaden.Text = "Cargar..."
            .mnuScWLaden.Text = "...Archivo de proyecto"
            .mnuDzlLaden.Text = "...Lista de atributos de descriptores"
            .mnuCimLaden.Text = "...Matriz de Cross-Impact"
            .mnuEnsembleLaden.Text = "...Conjunto de matrices"
            ' mnuImport and mnuImportCSV are set before mnuSlmLaden here. Each assignment is
            ' independent, so the order does not change the result.
            .mnuImport.Text = "Importar..."
            .mnuImportCSV.Text = "...CSV archivo"
            .mnuSlmLaden.Text = "...Conjunto de soluciones"
            .mnuSpeichern.Text = "Guardar..."
            .mnuDzlSpeichern.Text = "...Archivo de proyecto"
            .mnuExport.Text = "...Exportar"
            .mnuEnde.Text = "Salida"
            .mnuBearbeiten.Text = "Editar"
            ' The same wording that DZLTitelL and DZLTitelS use below, after their verbs.
            .mnuDzlBearbeiten.Text = "Lista de atributo de descriptores"
            .mnuCiBearbeiten.Text = "Matriz de Cross-Impact"
            .mnuCISector.Text = "Sección de Cross-Impact"
            .mnuCiStandard.Text = "Estandarización "
            .mnuStandardTest.Text = "Verificar estandarizacion"
            .mnuStandardExec.Text = "Ejecutar  estandarizacion"
            .mnuFaktor.Text = "Factor de Multiplicación"
            .mnuTransponieren.Text = "Transponer"
            .mnuCiEnsMit.Text = "Suma de conjuntos de matrices"
            .mnuCIEnsDis.Text = "Conjunto de matrices disentivas"
            .mnuEnsDisStdDev.Text = "Desviación estándar"
            .mnuEnsDisSigns.Text = "Desviación signo"
            .mnuZufall.Text = "Generar matriz aleatoria"
            ' Same label as mnuEinflAnaZusP further down.
            .mnuZusBest.Text = "Forzar atributo"
            ' "ensayos" here, in line with the German "Essays".
            .mnuKommentareZeigen.Text = "Muestra ensayos"
            .mnuAuswertung.Text = "Análisis"
            .mnuCiStatAtt.Text = "Escenarios consistentes"
            .mnuCiEinzel.Text = "Balances de Cross-Impact"
            .mnuKonsStat.Text = "Estadística"
            .mnuEinflAna.Text = "Evaluación de la influencia"
            .mnuEinflAnaDes.Text = "Descriptores"
            .mnuEinflAnaZusP.Text = "Forzar atributo"
            .mnuEinflAnaZusM.Text = "Excluir atributo"
            .mnuProfilAnaP.Text = "Perfil de influencia"
            .mnuKorrelationen.Text = "Correlaciones"
            .mnuSystemGrid.Text = "Sumas activas-passivas"
            .mnuOptionen.Text = "Opciones"
            .mnuOptAus.Text = "Opciones de análisis"
            .mnuSchrift.Text = "Opciones de entrega"
            .mnuDesTyp.Text = "Tipo de descriptor"
            .mnuConSelMan.Text = "Asistente de selección"
            .mnuSprache.Text = "Idioma"
            ' The language names, in Spanish.
            .GermanToolStripMenuItem.Text = "Alemán"
            .EnglishToolStripMenuItem.Text = "Inglés"
            ' Chr maps 241 through the ANSI code page of the current culture, which gives ñ under
            ' Windows-1252. ChrW(241) would give U+00F1 under any code page.
            .SpanishToolStripMenuItem.Text = "Espa" & Chr(241) & "ol"
            ' No Spanish menu item in this block has an access key.
            .mnuBooks.Text = "Libros"
            .mnuBooksWorkbookColumns.Text = "Cuaderno de trabajo ordenar por las columnas"
            .mnuBooksWorkbookRows.Text = "Cuaderno de trabajo ordenar por las lineas"
            .mnuBookOfReasons.Text = "Libro de las razones"
            .mnuPresentation.Text = "Presentación"
            ' The info label. The help label comes after it.
            .mnuInfo.Text = "Información"
            ' The label names English because X_Hilfe further down points the Spanish routine at
            ' the English help file.
            .mnuHilfe.Text = "Ayuda (inglés)"
            .mnuProjectInfo.Text = "Información de proyectos"
            .mnuUeber.Text = "Información de ScenarioWizard"
            .mnuReset.Text = "Reinicializar"
            ' Reset items starting with "...", as in the other languages.
            .mnuResetComment.Text = "...Borrar ensallos"
            .mnuResetCI.Text = "...Borrar datos de impactos cruzados"
            .mnuResetScW.Text = "...Reinicializar ScenarioWizard"
            ' The same nine tooltips.
            .ToolStripButton1.ToolTipText = "Cargar archivo"
            .ToolStripButton3.ToolTipText = "Guardar archivo"
            .ToolStripButton4.ToolTipText = "Editar descriptores/atributos"
            .ToolStripButton5.ToolTipText = "Editar matriz"
            .ToolStripButton2.ToolTipText = "Editar sectores"
            .ToolStripButton6.ToolTipText = "Estipular escenarios consistentes"
            .ToolStripButton8.ToolTipText = "Balance de impactos"
            .ToolStripButton9.ToolTipText = "Opciones de análisis"
            .ToolStripButton10.ToolTipText = "Opciones de entrega"
        End With

        'Fensterspezifisch    
        SCWFilter = "SCW archivo (*.scw)|*.scw|Todos los archivos (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        ' Open-dialog title. SCWTitelS is its save counterpart.
        SCWTitelL = "Cargar ScenarioWizard archivo"
        ' Spanish question lines open with "¿", which the other routines do not use.
        X_WarnScw = "Datos sin guardar se pierden!" & vbLf & "¿Seguir el procedimiento de carga?"

        DZLFilter = "Lista-AD (*.dzl)|*.dzl|Todos los archivos (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        DZLTitelL = "Cargar lista de atributo de descriptores"
        ' The second line names the list by its Spanish abbreviation.
        X_WarnDzl = "Datos sin guardar se pierden!" & vbLf & "¿Seguir el procedimiento de carga LED?"

        ' Single-line error texts.
        Signaturfehler = "Archivo ScenarioWizard inválido"
        Ladefehler = "Abortar procedimiento de carga!"

        CIMFilter = "Matrices-CI (*.cim)|*.cim|Todos los archivos (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        CIMTitelL = "Cargar matriz de Cross-Impact"
        X_WarnCim = "Datos sin guardar se pierden!" & vbLf & "¿Seguir el procedimiento de carga?"

        ' The counterparts of DesFehler and ZusFehler.
        DesFehler = "Número inválido de descriptores"
        ZusFehler = "Estructura inválida de atributo"
        ' Two leading spaces here, where the other languages use one.
        X_EnsLad = "  Seleccionar miembros de conjunto de matrices"
        X_EnsLad_lbl1 = "Directorio:"
        X_EnsLad_lbl2 = "Archivo:"
        X_EnsLad_lbl3 = "Conjunto de matrices:"
        ' None of these five captions has an access key.
        X_EnsLad_cmdAlle = "Todos"
        X_EnsLad_cmdBreak = "Cancelar"
        X_EnsLad_cmdOK = "OK"
        X_EnsLad_cmdWeg = "Eliminar"
        X_EnsLad_cmdZu = "Agregar"
        ' A description only, without the |pattern half.
        EnsFilter1 = "Todas las ScW archivos (*.scw)"
        EnsFilter2 = "Todos los archivos (*.*)"
        ' The two spaces before "(*.sl)" are part of the description shown in the dialog.
        SLMFilter = "Conjunto de soluciones  (*.sl)|*.sl|Todos los archivos (*.*)|*.*" 'Schlüsselworte in der Auswahlbox, anfangend mit Typ, der in der Auswahlliste nach oben gestellt wird
        SLMTitel = "Cargar conjunto de soluciones"
        ' No spaces around the slashes, six columns.
        SLMProtokoll = "No./Código/Ponderación/Valor de la consistencia/Descriptores inconsistentes/Puntaje de impacto total"
        ' Spaced slashes, with "-" in the last two of six columns.
        SLMProtokollE = "No. / Código / Ponderación / Valor de la consistencia / - / -"
        ' The wording differs from the other load warnings here, but the text keeps the two-line
        ' split.
        X_WarnDzlCim = "Datos no almacenados serán eliminados!" & vbLf & "¿Continuar procedimiento de importación ?"
        SCWTitelS = "Guardar ScW archivo"
        DZLTitelS = "Guardar lista de atributo de descriptores"
        Speicherfehler = "Abortar procedimiento de guardado!"
        CIMTitelS = "Guardar Matriz de Cross-Impact"

        ' Each prompt shares the same second line.
        X_ResetComment = "Borrar notas?" & vbLf & "Datos no almacenados serán eliminados."
        X_ResetCI = "Borrar datos de impactos cruzados?" & vbLf & "Datos no almacenados serán eliminados."
        X_ResetScW = "¿Reinicializar ScenarioWizard?" & vbLf & "Datos no almacenados serán eliminados."

        ' Ends with two vbLf, like the others.
        X_Warn = "Guarde sus datos" & vbLf & "antes de cerrar la sección." & vbLf & vbLf
        X_Ende = "Cerrar sección?"

        X_CimEnde = "Eliminar cambios?"
        ' No access keys on Yes and No.
        X_Ja = "Sí"
        X_Nein = "No"
        ' Two lines, with the second in parentheses.
        X_DzlEdit_msg1 = "Co-editar archivo MCI?" & vbLf & "(sino será borrado)"
        X_DzlEdit_msg2 = " Editar archivo"
        X_DzlEdit = " Editar lista de atributo de descriptores"
        ' Editor captions without access keys.
        X_DzlEdit_cmdCut = "Borrar"
        X_DzlEdit_cmdEnde = "Cerrar"
        X_DzlEdit_cmdNeu = "Insertar"
        X_DzlEdit_cmdKNamen = "Corto"
        X_DzlEdit_cmdLNamen = "Largo"
        X_DzlEdit_cmdColor = "Color"
        X_DzlEdit_DesFeld = "Descriptores:"
        X_DzlEdit_ZusFeld = "Estados de "
        X_DzlEdit_msg3 = "Estado ["
        X_DzlEdit_msg4 = "Descriptor ["
        ' The verb follows the bracket, as in the German "] löschen?".
        X_DzlEdit_msg5 = "] Borrar?"
        ' Two double quotes inside a VB string literal produce one quote character, so the message
        ' shows ("").
        X_DzlEdit_msg6 = "No están permitidos ni Coma (,) ni comillas dobles ("") en nombres de descriptores o de atributos"
        X_DzlEdit_msg7 = "Número máximo de atributos alcanzados"
        X_DzlEdit_msg8 = ""

        ' Captions without access keys. The check caption is shortened.
        X_Edit_cmdDruck = "Imprimir"
        X_Edit_cmdEnde = "Aceptar"
        X_Edit_cmdTest = "Verifi."

        X_PInfo = "Información de proyectos"
        ' Same wording as the Spanish tooltip of ToolStripButton2.
        X_EditSec_Name = "Editar sectores"
        X_EditSec_Tit1 = "Impactos de"
        X_EditSec_Tit3 = "en"
        ' Without the role in parentheses that the German and English versions add.
        X_EditSec_SelRow = "Seleccione línea"
        X_EditSec_SelCol = "Seleccione columna"
        X_EditSec_Exp = "Explicaciones:"
        ' The same ": " suffix form.
        X_Quota1 = ": no datos, no texto"
        X_Quota2 = ": datos o texto"
        X_Quota3 = ": datos y texto"

        ' Two lines each, as in the other languages.
        X_Standard_msg1 = "La matriz está estandarizada." & vbLf & "Abortar estandardización!"
        X_Standard_msg2 = "La matriz no está estandarizada." & vbLf & "Ejecutar estandarización?"
        X_Faktor = " Factor de Multiplicación"
        X_Faktor_lblFaktor = "Factor:"
        X_Ensemble_Mittel = "Media del conjunto de matrices"
        X_Ensemble_Dissens = "Conjunto de matrices disentivos"

        ' The warning opens with "¡".
        X_WarnZufall = "¡Los valores existentes de la matriz serán sobrescritos!" & vbLf & "¿Continuar?"
        ' A vbCrLf break, as in German and English.
        X_Zufall = "No se generó matriz aleatoria." & vbCrLf & "El número de atributo excede el valor máximo."

        X_Zusbest = " Forzar atributo"

        ' Leading space.
        X_frmSAusgabe = " Protocolo de resultados"
        X_frmWAusgabe = " Protocolo en preparación - Por favor espere."
        X_frmSAusgabe_Drucken = "Imprimir"
        ' The same short codes as in English.
        X_frmSAusgabe_SA = "IB"
        X_frmSAusgabe_LT = "Txt"
        X_frmSAusgabe_Ko = "Rp"
        X_frmSAusgabe_Speichern = "Guardar"
        X_frmSAusgabe_Filter = "Filtro"
        X_frmSAusgabe_Statistik = "Estadísticas"
        X_frmSAusgabe_Tableau = "Tabla"
        ' Ends with a space so that the matrix name can follow.
        X_frmSAusgabe_Proto1 = "Escenarios consistentes de la Matriz Cross-Impact "
        X_frmSAusgabe_Proto2 = "Consistencia fuerte"
        X_frmSAusgabe_Proto3 = "Consistencia débil"
        X_frmSAusgabe_Proto4 = "Máxima inconsistencia por descriptor: "
        X_frmSAusgabe_Proto5 = "Puntaje:"
        X_frmSAusgabe_Proto6 = "Estados forzados:"
        X_frmSAusgabe_Proto6a = "Filtro de estados:"
        X_frmSAusgabe_Proto7 = "Escenarios no detectados completamente!"
        ' Six columns, with Titulo last.
        X_frmSAusgabe_Proto8 = "No./Código/Ponderación/Valor de consistencia/Puntaje de impacto total/Titulo"
        X_frmSAusgabe_Proto17 = "No./ Código/Ponderación/Valor de consistencia/Descriptores inconsistentes/Puntaje de impacto total/Titulo"

        X_frmSAusgabe_Proto18 = "No./Código/Valor de consistencia/Puntaje de impacto total/Titulo"
        X_frmSAusgabe_Proto19 = "No./Código/Valor de consistencia/Descriptores inconsistentes/Puntaje de impacto total/Titulo"
        ' Three columns.
        X_frmSAusgabe_Proto20 = "No./Código/Titulo"


        ' No trailing space, while Proto9a ends with ": ".
        X_frmSAusgabe_Proto9 = "Escenario No."
        ' These labels are not padded to a common width as in German and English, so each value
        ' starts right after its own ": ". For example, "Ponderación: " is 13 characters and
        ' "Valor de consistencia: " is 23.
        X_frmSAusgabe_Proto9a = "Titulo del escenario: "
        X_frmSAusgabe_Proto10 = "Ponderación: "
        X_frmSAusgabe_Proto11 = "Valor de consistencia: "
        X_frmSAusgabe_Proto16 = "Descriptores inconsistentes: "
        X_frmSAusgabe_Proto12 = "Puntaje de impacto total: "
        ' As in the other languages, Proto13b follows after a value.
        X_frmSAusgabe_Proto13a = "No hay escenarios con el grado de inconsistencia"
        ' The trailing underscore continues the statement, and the two string parts are joined by
        ' &.
        X_frmSAusgabe_Proto13b = " !" & vbLf & Chr(13) & vbLf & Chr(13) & _
        "Considérese incrementar parámetro de valoración 'Máxima inconsistencia'."
        ' Ends with ">= ".
        X_frmSAusgabe_Proto14 = "Escenarios consistentes con puntaje de impacto total >= "
        X_frmSAusgabe_Proto15 = "Análisis de Monte-Carlo. Número de corridas:"
        ' Leading space and ellipsis.
        X_frmProgress = " Análisis corre ..."
        X_SLM = "Conjunto de soluciones"
        X_SaveSLM = "Guardar conjunto de soluciones"
        ' Same text as Proto9.
        X_TableauHeadrow = "Escenario No."

        X_frmTableau_Sort = "Sort"
        ' The tableau move labels.
        X_frmTableau_lblSznWahl = "Mover escenario no."
        X_frmTableau_lblDesWahl = "Mover descriptor"
        X_SystemGrid_Active = "Suma activa"
        X_SystemGrid_Passive = "Suma passiva"

        ' Leading space.
        X_frmOptEnsStat = " Opciones - Frecuencia de los atributos"
        ' No access keys in this group.
        X_frmOptEnsStat_optGew = "Ponderado"
        X_frmOptEnsStat_optUng = "Sin ponderar"
        X_frmOptEnsStat_optAbs = "Valor absoluto"
        X_frmOptEnsStat_optRel = "Valor relativo"
        X_frmOptEnsStat_optText = "Texto"
        X_frmOptEnsStat_optGraf = "Gráfico"

        ' Leading space and trailing colon.
        X_Zusstat1 = " (ponderado):"
        X_Zusstat2 = " (sin ponderar):"
        X_Zusstat3 = "Frecuencia de los atributos"

        X_frmGrafik = " Frecuencia de los atributos"

        ' Leading backslash as in the other languages. This file name contains "á".
        X_GSpeicher1 = "\Gráfico.bmp"
        X_GSpeicher2 = "Bitmap-Archivos (*.bmp)|*.bmp|Todos los archivos (*.*)|*.*"
        X_GSpeicher3 = "Guardar gráfico"
        X_GSpeicher4 = "Error al guardar gráfico"

        X_Filter_frm = " Filtro"
        X_Filter_lbl = "Puntuación mínima de impacto total:"

        ' Same text as X_frmSAusgabe.
        X_frmAusgabe = " Protocolo de resultados"
        X_frmAusgabe_cmdDruck = "Imprimir"
        X_frmAusgabe_cmdExit = "Cerrar"
        X_AlleAttraktoren1 = "Escenarios de Matriz CI"
        X_AlleAttraktoren2 = "Escenario Num."
        ' Ends with a colon.
        X_AlleAttraktoren3 = "Período detectado incompleto. Ponderación:"
        X_AlleAttraktoren4 = "Período:"
        X_AlleAttraktoren5 = "Ponderación:"

        ' Leading space.
        X_frmSchritt = " Balance impactos"
        ' Captions without access keys.
        X_frmSchritt_cmdTest1 = "Sucesión"
        X_frmSchritt_Titel = "Selección:"
        X_frmSchritt_Komm = "Commentario"
        X_frmSchritt_Bilanz = "Balance: "
        X_frmSchritt_Prot = "Protocolo"
        X_frmSchritt_Exp = "Export"
        X_frmSchritt_OptRows = "Ocultar columnas inactivos"

        X_frmSukProt_Titel = " Protocolo de sucesión"

        X_UseComment = "¿Usar comentarios impactos cruzados?"
        X_Fig_Bilanz = "Balance impactos "

        X_KonsStat1 = "Estadística de las inconsistencias:"
        X_KonsStat2 = "Inconsistencia  Frecuencia  Mejor escenario  Peor escenario"
        X_KonsStat3 = "Estadisticas de impacto total:"
        X_KonsStat4 = "Impacto total  Frecuencia  Peor escenario  Mejor escenario"
        X_KonsStat5 = "Estadísticas de las predeterminaciónes:"

        ' Leading space.
        X_frmOptEnsLoe = " Soluciones de conjunto de matrices"
        X_frmOptEnsLoe_lbl1 = "Escenarios con consistencia de al menos"
        X_frmOptEnsLoe_lbl2 = "Miembro(s) de conjunto de matrices"
        X_frmOptEnsLoe_cmdOK = "Iniciar"

        X_EnsLoes1 = "No hay soluciones!"
        X_EnsLoes2 = "Miembros de conjunto de matrices:"
        X_EnsLoes3 = "Atractores no detectados completamente"
        ' EnsLoes4 and EnsLoes5 frame a count.
        X_EnsLoes4 = "Consistencia de al menos"
        X_EnsLoes5 = " Miembro(s)"
        X_EnsLoes6 = "No./Código/Miembro crítico/Inconsistencia/Ponderación/Miembros consistentes"

        ' Two lines, and this text starts with a space.
        X_EinflAna_MaxSzen = " Número máximo de escenarios superado." & vbLf & Chr(13) & "Evaluación abortada."

        X_Pathway = "Análisis de camino"

        ' Leading space.
        X_frmOptAus = " Opciones de análisis"
        X_frmOptAus_lblDiagonale = "Elem. de la diagonal"
        ' The three weight captions.
        X_frmOptAus_Gewicht = "Calcular ponderación"
        X_frmOptAus_Gewicht_a = "Ninguno"
        X_frmOptAus_Gewicht_b = "Pesos de volumen"
        X_frmOptAus_Gewicht_c = "Pesos de atractor"
        X_frmOptAus_Zyklen = "Calculate cycles"
        X_frmOptAus_SelMan = "Gerente de selección"
        X_frmOptAus_frmKons = "Consistencia"
        X_frmOptAus_opt1 = "Consistencia fuerte"
        X_frmOptAus_opt2 = "Consistencia débil"
        X_frmOptAus_opt3 = "Máxima inconsist.:"
        ' The five succession captions.
        X_frmOptAus_Suk = "Sucesión"
        X_frmOptAus_Suk1 = "Global"
        X_frmOptAus_Suk2 = "Local"
        X_frmOptAus_Suk3 = "Incremental"
        X_frmOptAus_Suk4 = "Adiabático"
        X_frmOptAus_Suk5 = "Estocástica"
        X_frmOptAus_frmLoes = "Búsqueda de soluciones"
        X_frmOptAus_opt4 = "Completo"
        X_frmOptAus_opt5 = "Monte Carlo:"

        ' Leading space.
        X_frmFont = " Opciones de salida"
        X_frmFont_lblFont = "Tamaño de pantalla de la fuente"
        X_frmFont_frmForm = "Formato de Salida"
        ' Captions without access keys. opt4 is still assigned between opt1 and opt2.
        X_frmFont_opt1 = "Código"
        X_frmFont_opt4 = "C. con encabezado"
        X_frmFont_opt2 = "Abreviación"
        X_frmFont_opt3 = "Nombre completo"
        X_frmFont_frmSort = "Clasificacion de escenarios"
        X_frmFont_optKeine = "Ninguno"
        X_frmFont_optCode = "Código"
        X_frmFont_optGewicht = "Ponderación"
        X_frmFont_optK = "Consistencia"
        X_frmFont_optID = "Descriptores incon."
        X_frmFont_optWT = "P. de impacto total"
        X_frmFont_Datei = "Archivo"
        X_ProtDatei = "Resultados impresos en el archivo"
        X_Leerspalte = "Ocultar columnas vacias"
        X_Leersektor = "Ocultar sectores vacias"
        X_ExpBalRow = "Exportar linea balance"
        X_frmFont_Display = "Mostrar"
        X_frmFont_CIFormat = "Formato de impactos cruzados"
        X_frmFont_Number = "Número"
        X_frmFont_Points = "Signo"

        ' The manager captions.
        X_frmConSelMan_On = "Desactivada"
        X_frmConSelMan_Div = "Selección: distancia de escenarios"
        X_frmConSelMan_DivTxt = "Distancia mínima"
        X_frmConSelMan_Num = "Selección: número de escenarios"
        X_frmConSelMan_NumTxt = "Número"

        ' Ends with a space. 2 and 3 open a parenthesis inside the text.
        X_SelMan_1 = "Asistente de selección activada "
        X_SelMan_2 = "(número de escenarios fijo, mínima distancia"
        X_SelMan_3 = "(mínima distancia"
        X_SelMan_4 = "Seleccionada:"
        ' Repeats the 'Máxima inconsistencia' hint from Proto13b.
        X_SelMan_Msg_1 = "Número de escenarios demandado demasiado alto. Considérese incrementar parámetro de valoración 'Máxima inconsistencia'."
        X_SelMan_Msg_2 = "Distancia mínima demandado demasiado alto. Valor se ha modificado."
        X_SelMan_Msg_3 = "El uso del asistente de selección requiere un mínimo de tres escenarios."

        ' Type captions without access keys.
        X_Muster_Titel = "Tipos"
        X_frmMuster_DesTyp1 = "Valores multiples"
        X_frmMuster_DesTyp2 = "Ocurrencia"
        X_frmMuster_DesTyp3 = "Polar-2"
        X_frmMuster_DesTyp4 = "Polar-3"
        ' Opens with "¿".
        X_TypChange = "¿Ejecturar tipo de operación?" & vbLf & "(Data será modificada)"

        X_WorkBook_01 = "Cree cuaderno de trabajo..."
        X_WorkBook_02 = "Cuaderno de trabajo"
        ' Lower case with a trailing space. "lineas" and "columnas" are the next two texts.
        X_WorkBook_03 = "ordenar por las "
        X_WorkBook_04 = "lineas"
        X_WorkBook_05 = "columnas"
        X_WorkBook_06 = "Tabla de contenido"
        X_WorkBook_07 = "Definiciónes de los descriptores"
        X_WorkBook_08 = "Capitulo"
        X_WorkBook_09 = "Impactos "
        X_WorkBook_10 = "de"
        X_WorkBook_11 = "en"
        X_WorkBook_12 = "Sección "
        X_WorkBook_13 = "Impactos de "
        X_WorkBook_14 = "Definición de "
        X_WorkBook_15 = "Explicación"
        X_WorkBook_16 = "Vista previa del cuaderno de trabajo"
        ' Must follow the With block, which sets mnuBookOfReasons.Text to the Spanish label that
        ' is copied here.
        X_BookOfReasons_02 = frmMain.mnuBookOfReasons.Text

        ' Same English help file as in Sprache_Englisch, matching the menu label "Ayuda (inglés)".
        X_Hilfe = "ScenarioWizard_en.chm"
        ' The underscore continues the statement on the next source line. The text has four lines
        ' split by LF plus CR and carries the same 9,22 10E18 figure.
        X_Overflow = "La Matriz ecede el número máximo de" & vbLf & Chr(13) & "9,22 10E18 combinaciones posibles." & vbLf & Chr(13) & _
            "Un análisis completa no es posible. Utilize" & vbLf & Chr(13) & "la opcion de análisis 'Monte-Carlo'."

        ' Label fragments.
        X_PInfo_Name = "Nombre del projecto: "
        X_PInfo_DesZahl = "Número de descriptores: "
        X_PInfo_ZusZahl = "Número total de valores: "
        X_PInfo_ZusVek_a = " Números de descriptores con "
        X_PInfo_ZusVek_b = " valores: "
        ' Starts with a space, unlike its German and English counterparts.
        X_PInfo_NConfig = " Número total de configuraciones: "
        ' EmptySec fragments with spaces at their joins.
        X_PInfo_EmptySec_a = " fuera de "
        X_PInfo_EmptySec_b = " secciones de juicio ("
        X_PInfo_EmptySec_c = ") están vacias"
        ' The CI texts. Some of them start with a space.
        X_PInfo_CI_a = " La matriz consiste en "
        X_PInfo_CI_b = " células de juicio "
        X_PInfo_CI_c = " células ("
        X_PInfo_CI_d = ") contienen el juicio de impactos cruzados "
        X_PInfo_CI_e = " ) contienen otros juicios de impactos cruzados."
        ' The ADes and PDes texts.
        X_PInfo_ADes_a = " El proyecto no contiene descriptores autónomos "
        X_PInfo_ADes_b = " El proyecto contiene los siguientes descriptores autónomos:"
        X_PInfo_ADes_c = "y los siguientes descriptores autónomos secundarios:"
        X_PInfo_PDes_a = " El proyecto no contiene descriptores passivos "
        X_PInfo_PDes_b = " El proyecto contiene los siguientes descriptores passivos:"
        X_PInfo_PDes_c = " y los siguientes descriptores passivos secundarios:"

        ' Slot numbers are fixed positions. Inserting a text means taking a free slot (0 or 96 to
        ' 99); renumbering would shift every text after it.
        X_Report(1) = "Comentario de escenario"
        ' Slot 2 is a heading. Slot 3 ends with a colon, ahead of a list of descriptors.
        X_Report(2) = "Campo temático"
        X_Report(3) = "El campo temático del análisis del escenario está descrito por los siguientes descriptores:"
        ' A placeholder text set off by dashes.
        X_Report(4) = "- ninguna explicación disponible -"
        X_Report(5) = "Descriptor"
        X_Report(6) = "Vista general de descriptores"
        ' Ends with a space. Slot 8, 9 or 11 continues the sentence.
        X_Report(7) = "El escenario descrito en la tabla 1 "
        X_Report(8) = "es perfectamente consistente, es decir que los componentes de los escenarios forman una red de suposiciones que se apoyan mutuamente."
        ' An apostrophe opened at the end of one slot is closed at the start of the next (9 and
        ' 10, 21 and 22, 24 and 25), with a name placed between them. Edit both slots together.
        X_Report(9) = "está inconsistente en descriptor '"
        X_Report(10) = "' (marcado rojo)."
        ' Slots 11 to 13 read as one sentence around a list of names, with slot 12, " y ", joining
        ' the last two. With names A and B the sentence ends "...descriptores A y B (marcado
        ' rojo).".
        X_Report(11) = "está inconsistente en los descriptores "
        X_Report(12) = " y "
        X_Report(13) = " (marcado rojo)."
        ' Slots 14 and 15 are the label and caption of table 1. Slots 81 and 82 do the same for
        ' table 2.
        X_Report(14) = "Tabla 1:"
        X_Report(15) = "Los elementos del escenario."
        ' Slot 17 starts with a space so that it can follow 16.
        X_Report(16) = "Lo que sigue es una discusión individual de los descriptores sobre la base de los juicios de impacto cruzado"
        X_Report(17) = " y sus explicaciones"
        ' Slots 19 and 20 start with a space and read as follow-up sentences to 18.
        X_Report(18) = "Los elementos del escenario que son impuestas por las regulaciones (verde), no se consideran"
        X_Report(19) = " También descriptores para los que no se formulan opciones (resaltado en amarillo) no se discuten"
        X_Report(20) = " Descriptores para los cuales no se expresan las variantes (marcados en amarillo), no se consideran"
        X_Report(21) = "Para el descriptor '"
        X_Report(22) = "' son relevantes, en las condiciones del escenario, las consideraciones siguientes:"
        ' Slot 23 ends with an opening apostrophe.
        X_Report(23) = "Influencia del descriptor '"
        X_Report(24) = "El descriptor '"
        ' Slot 25 closes the quote opened by 24 and opens another one, which 26 closes, so 24 to
        ' 26 form one chain.
        X_Report(25) = "' no está sujeto a influencias de otros descriptores. Por lo tanto, todas las variantes son imaginables y la variante de '"
        X_Report(26) = "' puede ser considerada como consistente."
        X_Report(27) = ""
        ' Slot 28 closes one quote and opens the next, which 29, 30 or 31 closes.
        X_Report(28) = "' se supone '"
        X_Report(29) = "'. Par esta variante, habla ninguno de los elementos del escenario."
        ' These slots come in threes by the number of elements cited: none (29), one (30), several
        ' (31). The same order holds for 33 to 35, 45 to 47, 48 to 50, 59 to 61, 67 to 69 and 70
        ' to 72. Keep that order when rewording.
        X_Report(30) = "'. Para esta variante intercede el siguiente elemento del escenario:"
        X_Report(31) = "'. Para esta variante interceden los siguientes elementos del escenario:"
        ' Opens a parenthesis, with a trailing space for a value.
        X_Report(32) = " (Ponderación "
        X_Report(33) = "En contra esta variante intercede ninguno de los otros elementos del escenario. "
        X_Report(34) = "En contra esta variante intercede el siguiente elemento del escenario:"
        X_Report(35) = "En contra de esta variante interceden los siguientes elementos del escenario:"
        ' Ends with a space for the balance value. Slot 62 holds exactly the same text.
        X_Report(36) = "Esto resulta para esta variante un impacto en el balance de "
        X_Report(37) = "Por lo tanto, son mayores los argumentos a favor de esta variante. "
        ' Ends with a space for a figure number.
        X_Report(38) = "Fig. no "
        ' Slot 39 ends with an opening apostrophe, and slot 40 starts with a space.
        X_Report(39) = "Influencias sobre el elemento '"
        X_Report(40) = " del escenario"
        ' In Spanish this text differs from X_Fig_Bilanz, while German and English use one text
        ' for both.
        X_Report(41) = "Impacto en el balance "
        ' Slot 42 speaks of one alternative and slot 43 of several.
        X_Report(42) = "Para la variante alternativa el equilibrio de los argumentos a favor y  en contra no es eficaz, como se muestra en la tabla siguiente:"
        X_Report(43) = "Para ninguna de las variantes alternativas el equilibrio de los argumentos a favor y en contra es eficaz, como se muestra en la tabla:"
        ' Slot 44 ends with an apostrophe that 45, 46 or 47 closes.
        X_Report(44) = "Para la alternativa '"
        X_Report(45) = "' no existen argumentos a favor "
        X_Report(46) = "' vale el siguiente argumento a favor:"
        X_Report(47) = "' valen los siguientes argumentos a favor:"
        ' Slots 48 to 50 start with " y " and follow one of 45 to 47.
        X_Report(48) = " y ningún argumento en contra. "
        X_Report(49) = " y el siguiente argumento en contra:"
        X_Report(50) = " y los siguientes argumentos en contra:"
        ' Ends with a space for a value. Slot 52 continues the sentence.
        X_Report(51) = "El saldo de los argumentos a favor y en contra para esta alternativa con el valor de "
        X_Report(52) = " no es mejor que el saldo de la variante seleccionada. "
        ' Slots 53 and 54 end with an apostrophe that 55 closes. 53 is the one-alternative form
        ' and 54 the form for several.
        X_Report(53) = "Por lo tanto la alternativa no es más creíble que la variante elegida '"
        X_Report(54) = "Ninguna de las alternativas es, por lo tanto, más creíble que la variante seleccionada '"
        X_Report(55) = "'. La opción seleccionada se debe considerar como consistente."
        ' Slot 56 starts with ". " and so closes the sentence before it.
        X_Report(56) = ". Para esta variante, sin embargo, no intercede ninguno de los otros elementos del escenario."
        X_Report(57) = "Para esta variante intercede el siguiente elemento del escenario:"
        X_Report(58) = "Para esta variante interceden los siguientes elementos del escenario:"
        X_Report(59) = "En contra esta variante intercede ninguno de los otros elementos del escenario."
        X_Report(60) = "En contra esta variante intercede el siguiente elemento del escenario:"
        X_Report(61) = "En contra de esta variante interceden los siguientes elementos del escenario:"
        X_Report(62) = "Esto resulta para esta variante un impacto en el balance de "
        X_Report(63) = "Por lo tanto, son mayores los argumentos en contra de esta variante."
        ' Slot 64 ends with an apostrophe that 65 or 66 closes.
        X_Report(64) = "El saldo de los argumentos a favor y en contra de la variante alternativa '"
        X_Report(65) = "' es convincente. "
        X_Report(66) = "' es, frente a esto, convincente. "
        ' Slot 67 ends with "y ", which joins it to one of 70 to 72.
        X_Report(67) = "Aquí no existen argumentos en favor y "
        X_Report(68) = "Aquí se enfrentan al argumento a favor:"
        X_Report(69) = "Aquí se enfrentan a los argumentos a favor:"
        X_Report(70) = " ningún argumento en contra "
        X_Report(71) = " el argumento en contra:"
        X_Report(72) = " los argumentos en contra:"
        ' Slot 73 ends with a space for a value. Slot 74 continues and opens a quote that 75
        ' closes.
        X_Report(73) = "La variante alternativa alcanza por lo tanto, un impacto en el balance de "
        X_Report(74) = " y por lo tanto, sería más creíble. La variante seleccionada '"
        X_Report(75) = "' en la Tabla 1, por lo tanto, debe considerarse como inconsistente."
        ' Slot 76 is a heading, and 77 is a paragraph ending with a space.
        X_Report(76) = "La firmeza de los supuestos del escenario"
        X_Report(77) = "Los distintos supuestos de los escenarios se apoyan en la fuerza de los diferentes supuestos de los demás. El grado de firmeza de las medidas adoptadas para un descriptor puede ser expresado por el valor de la coherencia, que indica hasta qué punto el impacto en el balance de la variante supuesta supera a la evaluación del impacto de la mejor alternativa (o se queda detrás de ella). El ranking de los descriptores que aparecen en orden decreciente de resultados de la resistencia "
        ' Slots 78 and 79 are list items. Slot 80 ends with ")".
        X_Report(78) = "los descriptores libres de influencia"
        X_Report(79) = "los descriptores con variantes forzadas"
        X_Report(80) = " quedan sin consideración)"
        ' The table 2 label. The caption in slot 82 starts with a space.
        X_Report(81) = "Tabla 2:"
        X_Report(82) = " Ranking de consistencia de los descriptores."
        ' Column headings of table 2.
        X_Report(83) = "Variante"
        X_Report(84) = "Concistencia"
        ' Slot 85 is the heading for the conclusion texts in slots 86 to 95.
        X_Report(85) = "Conclusión"
        X_Report(86) = " Para todos los descriptores en este escenario han sido seleccionados variantes mutuamente aceptables. Este escenario por lo tanto, se puede evaluar lo más coherente en su estructura interna."
        ' Slot 87 starts with ", " so that it follows a descriptor name. Slot 89 is its plural,
        ' with 88 placed before the names.
        X_Report(87) = ", la variante adoptada sólo está relativamente débil apoyada por los elementos del escenario. Interferencias sobre este descriptor podrían conducir, por lo menos, a una desestabilización de los escenarios."
        X_Report(88) = " Para los descriptores "
        X_Report(89) = ", las variantes adoptadas sólo están relativamente débil apoyadas por las suposiciones del escenario. Interferencias sobre este descriptor podrían conducir, por lo menos, a una desestabilización de los escenarios."
        ' Slot 90 starts and ends with a space.
        X_Report(90) = " El escenario también contiene elementos que tienen una tensión lógica entre ellos. La estructura interna de este escenario debe, por lo tanto, evaluarse como inconsistente en general. "
        ' Slot 91 ends with an open parenthesis. So does 93, which 94 closes.
        X_Report(91) = "Sin embargo, sólo un descriptor es inconsistente ("
        X_Report(92) = " y esto además muy débilmente."
        X_Report(93) = " Bajo el supuesto de que la variante elegida ("
        X_Report(94) = ") está apoyada por un efecto aditivo suficientemente fuerte externo, el escenario podría ser estabilizado. "
        X_Report(95) = "Sin embargo, las inconsistencias son débiles. Dadas las incertidumbres inevitables de las decisiones de impacto cruzado, el escenario puede ser considerado con las restricciones que sigan."

        ' Matches the mnuPresentation label.
        X_Pres_Titel = "Presentación"
        X_PresMenuAbout = "Sobre"
        X_PresMenuDes = "Descriptores"
        X_PresMenuData = "Base de datos"
        X_PresMenuTab = "Tabla de escenarios"
        X_PresMenuInside = "Investigación de los escenarios"
        X_PresMenuMy = "Mi escenario"
        ' The activate and deactivate captions.
        X_PresConsCheck1 = "Activar verificación de consistencia"
        X_PresConsCheck2 = "Desactivar verificación de consistencia"
        X_PresData1 = "Texto"
        X_PresData2 = "Datos"
        X_PresData3 = "Texto y datos"
        X_PresSave = "Transferencia"

        ' Leading space.
        X_Info = " Acerca del programa ScenarioWizard"
        X_Info_lblInfo1 = "ScenarioWizard 4.31"
        ' The underscore continues the statement. The text is two lines split by LF plus CR.
        X_Info_lblInfo2 = "Construyendo Escenarios consistentes" & vbLf & Chr(13) & _
                          "utilizando el Análisis de Balance de Cross-Impact"
        ' The statement spans several source lines joined by underscores. Each text line is still
        ' separated from the next by the same LF plus CR pair.
        X_Info_lblInfo3 = "Copyright 2001-2018:" & vbLf & Chr(13) & _
                           "Max Mustermann" & vbLf & Chr(13) & "SPIX" & vbLf & Chr(13) & _
                           "Instituto Ejemplo" & vbLf & Chr(13) & _
                           "Academia Ejemplo" & _
                           vbLf & Chr(13) & "www.institute.example" & vbLf & Chr(13) & "www.scenarios.example"
    End Sub

End Module
