Option Strict Off
Option Explicit On
''' <summary>
''' Each constant here is the number part of a string resource key. MyLoadResString puts "str" in
''' front of it, so 1000 loads "str1000". A new ID needs a matching "strNNNN" entry in the project
''' resources. Short constants must stay within -32768 to 32767. Module members can be used anywhere
''' in NoClone without a qualifier.
''' </summary>
Module Resource

    '//Note:global variables can only be declared in a module and not form.

    '//Get affliate id
    Public Const AFFILIATE_MY As Short = 0
    ''' <summary>
    ''' The affiliate numbers run from 0 (AFFILIATE_MY) to 6 and are not resource IDs.
    ''' </summary>
    Public Const AFFILIATE_5STAR As Short = 1
    ''' <summary>
    ''' Sofotex through FileForum each step up by one from AFFILIATE_5STAR at 1. The affiliate
    ''' values therefore form one unbroken run, and the next free affiliate number after FileForum
    ''' is 7.
    ''' </summary>
    Public Const AFFILIATE_Sofotex As Short = 2
    Public Const AFFILIATE_2HaveIt As Short = 3
    Public Const AFFILIATE_AlltheSoft As Short = 4
    Public Const AFFILIATE_Hotlib As Short = 5
    Public Const AFFILIATE_FileForum As Short = 6
    ''' <summary>
    ''' Version is 10, which lies outside the affiliate run of 0 to 6. Changing it does not move any
    ''' affiliate number, and no affiliate constant depends on it.
    ''' </summary>
    Public Const Version As Short = 10

    ''' <summary>
    ''' AFFILIATE_No has the same value, 0, as AFFILIATE_MY, so a test against either one matches
    ''' the same affiliate.
    ''' </summary>
    Public Const AFFILIATE_No As Short = 0
    ''' <summary>
    ''' AFFILIATE_offset is Short while AFFILIATE_BASE is Integer. In Visual Basic, Short plus Short
    ''' stays Short, so AFFILIATE_offset + AFFILIATE_FileForum gives 106 as a Short. Adding
    ''' AFFILIATE_BASE to any of these widens the result to Integer.
    ''' </summary>
    Public Const AFFILIATE_offset As Short = 100
    ''' <summary>
    ''' AFFILIATE_BASE is 0, like AFFILIATE_MY and AFFILIATE_No, so adding it leaves a value
    ''' unchanged. For example, AFFILIATE_BASE + 106 is still 106, now typed Integer.
    ''' </summary>
    Public Const AFFILIATE_BASE As Integer = 0

    '//ID
    Public Const IDR_MY_BUY_URL As Short = 101
    ''' <summary>
    ''' IDR_MY_BUY_URL and IDR_BUY_URL are both 101, so they load the same text. One is Short and
    ''' the other Integer. Either can go to MyLoadResString, because Short widens to Integer.
    ''' Changing one value without the other makes them two different texts.
    ''' </summary>
    Public Const IDR_BUY_URL As Integer = 101
    ''' <summary>
    ''' This loads "str5006". Its number lies inside the link block, between IDR_SUPPORT (5005) and
    ''' IDR_SPECIALOFFERS_URL (5007).
    ''' </summary>
    Public Const IDR_BUY_PREFIX_URL As Short = 5006 '//value needs to follow IDR_BUY_URL
    ''' <summary>
    ''' Link IDs sit in 5001-5008. No constant here uses 5004.
    ''' </summary>
    Public Const IDR_HOMEPAGE As Short = 5001
    ''' <summary>
    ''' The link constants are listed as 5001, 5002, 5005, 5003, 5007, 5008, so their source order
    ''' is not numeric order. Check the highest used number, 5008, before adding another link.
    ''' </summary>
    Public Const IDR_SUPPORT_FORUM As Short = 5002
    Public Const IDR_SUPPORT As Short = 5005
    Public Const IDR_HOMEPAGE_PLAIN As Short = 5003
    Public Const IDR_SPECIALOFFERS_URL As Short = 5007
    Public Const IDR_BLUESQUAD_URL As Short = 5008

    '//frmMain
    Public Const frmMain_InitSrch_AddPath As Short = 1000
    ''' <summary>
    ''' frmMain texts span 1000-1394, but the numbers are not in source order. Later additions such
    ''' as 1215, 1367-1374 and 1391-1393 sit among older blocks. Before choosing a new number, check
    ''' the whole module, not just the line above.
    ''' </summary>
    Public Const frmMain_InitLocale_BtnAddPath As Short = 1001
    Public Const frmMain_cmdBrowseFolder_Click_SelectFolder As Short = 1002
    ''' <summary>
    ''' 1003 is its own key, separate from Common_LoadingOptionsError (2010), so the two texts can
    ''' differ even though the names match. Editing "str1003" leaves "str2010" as it is.
    ''' </summary>
    Public Const frmMain_cmdDefine_Click_LoadingOptionsError As Short = 1003
    '//Msg for frmMail_Form_Load()
    Public Const frmMain_Form_Load_HaveNotCheckUpdateFor As Short = 1004
    ''' <summary>
    ''' HaveNotCheckUpdateFor is split over four consecutive keys, 1004 to 1007, and each is loaded
    ''' separately as "str1004" to "str1007". A translation must supply all four entries.
    ''' </summary>
    Public Const frmMain_Form_Load_HaveNotCheckUpdateFor2 As Short = 1005
    Public Const frmMain_Form_Load_HaveNotCheckUpdateFor3 As Short = 1006
    ''' <summary>
    ''' This name writes "check" in lower case. Visual Basic names ignore case, so a new constant
    ''' whose name differed from an existing one only in letter case would clash with it.
    ''' </summary>
    Public Const frmMain_Form_Load_HaveNotcheckUpdateFor4 As Short = 1007
    ''' <summary>
    ''' Options appears at 1008 here, and also as frmMain_InitLocale_Options (1197),
    ''' frmOptions_InitLocale_Options (1237) and frmTip_chkLoadTipsAtStartup_Click_Options (1295).
    ''' These four keys hold four texts, each edited on its own.
    ''' </summary>
    Public Const frmMain_Form_Load_Options As Short = 1008
    ''' <summary>
    ''' ShowTipsAtStartup has keys at 1009, 1227, 1296 and 1302. Changing the wording in one entry
    ''' does not change the other three.
    ''' </summary>
    Public Const frmMain_Form_Load_ShowTipsAtStartup As Short = 1009
    ''' <summary>
    ''' The three QueryUnload texts run 1010 to 1012 and close the Form_Load group. The cmdAdd group
    ''' then resumes at 1013 with no gap.
    ''' </summary>
    Public Const frmMain_Form_QueryUnload_Cancel As Short = 1010
    Public Const frmMain_Form_QueryUnload_PlsCancelB4Quit As Short = 1011
    Public Const frmMain_Form_QueryUnload_Quit As Short = 1012

    '//Msg in frmMail_cmdAdd_Click()
    Public Const frmMain_cmdAdd_Click_InputFileType As Short = 1013
    ''' <summary>
    ''' PathNotExistNAdd and its second part are 1014 and 1015, while the shorter PathNotExist is
    ''' 1016. Each of the three needs its own resource entry.
    ''' </summary>
    Public Const frmMain_cmdAdd_Click_PathNotExistNAdd As Short = 1014
    Public Const frmMain_cmdAdd_Click_PathNotExistNAdd2 As Short = 1015
    Public Const frmMain_cmdAdd_Click_PathNotExist As Short = 1016
    ''' <summary>
    ''' MaxMustGreater is split over three keys, "str1017", "str1018" and "str1019". A backslash-n
    ''' inside any of these parts still becomes a line break when MyLoadResString loads it.
    ''' </summary>
    Public Const frmMain_cmdAdd_Click_MaxMustGreater As Short = 1017
    Public Const frmMain_cmdAdd_Click_MaxMustGreater2 As Short = 1018
    Public Const frmMain_cmdAdd_Click_MaxMustGreater3 As Short = 1019
    Public Const frmMain_cmdAdd_Click_WrongSize As Short = 1020
    Public Const frmMain_cmdAdd_Click_InputValidDate As Short = 1021
    Public Const frmMain_cmdAdd_Click_InvalidDate As Short = 1022
    Public Const frmMain_cmdAdd_Click_RecommendSearch As Short = 1023
    Public Const frmMain_cmdAdd_Click_PersonalData As Short = 1024
    ''' <summary>
    ''' TrialVersionFunction (1025) and HomeVersionFunction (1027) are separate texts, with
    ''' NetworkPath (1026) between them.
    ''' </summary>
    Public Const frmMain_cmdAdd_Click_TrialVersionFunction As Short = 1025
    Public Const frmMain_cmdAdd_Click_NetworkPath As Short = 1026
    Public Const frmMain_cmdAdd_Click_HomeVersionFunction As Short = 1027
    Public Const frmMain_cmdAdd_Click_VisitOrderPage As Short = 1028
    ''' <summary>
    ''' NetworkPathNotAllowed (1029) is a separate entry from NetworkPath (1026). Likewise,
    ''' ProtectedFolderExcluded (1030) is separate from ProtectedFolder (1031).
    ''' </summary>
    Public Const frmMain_cmdAdd_Click_NetworkPathNotAllowed As Short = 1029
    Public Const frmMain_cmdAdd_Click_ProtectedFolderExcluded As Short = 1030
    Public Const frmMain_cmdAdd_Click_ProtectedFolder As Short = 1031
    ''' <summary>
    ''' This CriticalError pair (1032 and 1033) is distinct from Common_CriticalError (2002) and
    ''' from the ExecSrch critical-error pair at 1054 and 1055.
    ''' </summary>
    Public Const frmMain_cmdAdd_Click_CriticalError As Short = 1032
    Public Const frmMain_cmdAdd_Click_SolveCriticalError As Short = 1033

    '//Msg for frmMain_mnuHelp_Click()
    Public Const frmMain_mnuExport_Click_ExportSearchResultList As Short = 1034
    ''' <summary>
    ''' The comment above names only mnuHelp, but the keys 1034 to 1037 carry Export, File, Help and
    ''' LoadResultList names. Go by the constant name when finding an entry.
    ''' </summary>
    Public Const frmMain_mnuFile_Click_Search As Short = 1035
    Public Const frmMain_mnuHelp_Click_OpenHelpFile As Short = 1036
    Public Const frmMain_mnuLoadResultList_Click_LoadSearchSession As Short = 1037
    '//Msg for frmMain_mnuMarkAll_Click()
    Public Const frmMain_mnuMarkAll_Click_OriginalNDuplicate As Short = 1038
    ''' <summary>
    ''' SaveAsResultList owns four consecutive keys, 1039 to 1042. IncludeSearchResultQ and
    ''' IncludeSearchResult are two different entries, so both need translating.
    ''' </summary>
    Public Const frmMain_mnuSaveAsResultList_Click_SaveSearchSessionAs As Short = 1039
    Public Const frmMain_mnuSaveAsResultList_Click_Warning As Short = 1040
    Public Const frmMain_mnuSaveAsResultList_Click_IncludeSearchResultQ As Short = 1041
    Public Const frmMain_mnuSaveAsResultList_Click_IncludeSearchResult As Short = 1042
    Public Const frmMain_mnuShowVer_Click_ShowingVer As Short = 1043
    ''' <summary>
    ''' NoCloneIsReady here (1044) and Common_NoCloneIsReady (3023) are two keys. If both should
    ''' read the same, their wording must be kept in step by hand.
    ''' </summary>
    Public Const frmMain_mnuShowVer_Click_NoCloneIsReady As Short = 1044
    Public Const frmMain_mnuSrchSession_Click_Caption As Short = 1045

    '//Error msg used in different part of frmMain
    Public Const frmMain_DelFile_PlsMarkFilesBe4Del As Short = 1046
    ''' <summary>
    ''' ScanTooManyFiles is split across 1047 to 1049, and the shorter TooManyFiles is 1050. All
    ''' four are separate entries.
    ''' </summary>
    Public Const frmMain_ExecSrch_ScanTooManyFiles As Short = 1047
    Public Const frmMain_ExecSrch_ScanTooManyFiles2 As Short = 1048
    Public Const frmMain_ExecSrch_ScanTooManyFiles3 As Short = 1049
    Public Const frmMain_ExecSrch_TooManyFiles As Short = 1050
    Public Const frmMain_ExecSrch_LoadingValueOf As Short = 1051
    Public Const frmMain_ExecSrch_SearchDuplicateFilesInValueOf As Short = 1052 '//need 1052,1053 for less confusion
    Public Const frmMain_ExecSrch_SearchNonDuplicateFilesInValueOf As Short = 1053
    Public Const frmMain_ExecSrch_SearchStoppedDueToCriticalError As Short = 1054
    Public Const frmMain_ExecSrch_SolveSearchStoppedCriticalError As Short = 1055
    ''' <summary>
    ''' CancelSearchingQ (1056) and CancelSearch (1057) are two keys, and each is loaded on its own.
    ''' </summary>
    Public Const frmMain_CancelSrch_CancelSearchingQ As Short = 1056
    Public Const frmMain_CancelSrch_CancelSearch As Short = 1057
    ''' <summary>
    ''' The "mark files first" texts for delete, move and copy are not adjacent: they are 1046, 1058
    ''' and 1085. Search the whole module before adding one for another action.
    ''' </summary>
    Public Const frmMain_MoveFile_PlsMarkFilesB4Moving As Short = 1058
    Public Const frmMain_ExportResult_ResultListExportedOpenQ As Short = 1059
    '//Msg for frmMain_UpdateSelStatus()
    Public Const frmMain_UpdateSelStatus_Marked As Short = 1060
    Public Const frmMain_UpdateSelStatus_SelectOutOf As Short = 1061
    Public Const frmMain_SaveResultList_SavingSearchSessionto As Short = 1062
    ''' <summary>
    ''' SearchSessionIsSaved is split over 1063 and 1064. The lower-case "s" in the second name
    ''' means nothing to Visual Basic; only the trailing 2 keeps the two names apart.
    ''' </summary>
    Public Const frmMain_SaveResultList_SearchSessionIsSaved As Short = 1063
    Public Const frmMain_SaveResultList_searchSessionIsSaved2 As Short = 1064
    ''' <summary>
    ''' FileVersionNotSupport uses 1065 and 1066, and IncorrectVersion uses 1067.
    ''' LoadingSearchSession is another two-part text, at 1068 and 1069.
    ''' </summary>
    Public Const frmMain_LoadResultList_FileVersionNotSupport As Short = 1065
    Public Const frmMain_LoadResultList_FileVersionNotSupport2 As Short = 1066
    Public Const frmMain_LoadResultList_IncorrectVersion As Short = 1067
    Public Const frmMain_LoadResultList_LoadingSearchSession As Short = 1068
    Public Const frmMain_LoadResultList_LoadingSearchSession2 As Short = 1069
    ''' <summary>
    ''' CancelCaption (1070) and SearchCaption (1071) are separate from Common_Cancel (3037) and
    ''' from InitSrch_SearchCaption (1110).
    ''' </summary>
    Public Const frmMain_BeforeSearch_CancelCaption As Short = 1070
    Public Const frmMain_AfterSearch_SearchCaption As Short = 1071
    ''' <summary>
    ''' SrchPortion (1072) and SrchPortion_SearchFilePortions (1073) are separate keys. In the
    ''' resources they are two unrelated entries, "str1072" and "str1073".
    ''' </summary>
    Public Const frmMain_SrchPortion_SrchPortion As Short = 1072 '//Search File portions
    Public Const frmMain_SrchPortion_SearchFilePortions As Short = 1073
    ''' <summary>
    ''' The InitTooltops names keep that spelling, so every use must spell them the same way. Their
    ''' run continues without gaps from 1074 to 1083.
    ''' </summary>
    Public Const frmMain_InitTooltips_StartNewSearch As Short = 1074
    Public Const frmMain_InitTooltops_StartTheSearch As Short = 1075
    Public Const frmMain_InitTooltops_NoteSearchCanBeSlow As Short = 1076
    Public Const frmMain_InitTooltops_ClickHere As Short = 1077
    Public Const frmMain_InitTooltops_ClickHereToOpenMarkDelRename As Short = 1078
    Public Const frmMain_InitTooltops_SearchResult As Short = 1079
    Public Const frmMain_InitTooltops_TypeSpecifiedDateHere As Short = 1080
    Public Const frmMain_InitTooltops_AddSelectedFolder As Short = 1081
    Public Const frmMain_InitTooltops_RemoveSelectedFolder As Short = 1082
    Public Const frmMain_InitTooltops_ProtectWinAndProgFilesFolder As Short = 1083
    ''' <summary>
    ''' GetPrevList_AndMore (1084) and modFileOper_RemoveEmptyDir_AndMore (1343) are separate texts.
    ''' </summary>
    Public Const frmMain_GetPrevList_AndMore As Short = 1084
    Public Const frmMain_CopyFile_PlsMarkFilesB4CopyFile As Short = 1085
    ''' <summary>
    ''' This minimum-size text is 1086. Common_MaxFileSizeCannotBeNegative is 3025, and the
    ''' frmOptions minimum-size pair is 1222 and 1223, so each is its own entry.
    ''' </summary>
    Public Const frmMain_txtMinSz_Validate_MinSizeCannotNegative As Short = 1086
    ''' <summary>
    ''' The three InitReg captions use 1087 to 1089. The next key, 1090, starts the
    ''' GetReportCountStr run, so this group cannot grow in place.
    ''' </summary>
    Public Const frmMain_InitReg_RegisterEnterpriseEdCaption As Short = 1087
    Public Const frmMain_InitReg_BuyEnterpriseEdCaption As Short = 1088
    Public Const frmMain_InitReg_UnregisteredCopyCaption As Short = 1089

    ''' <summary>
    ''' The six report-count labels run 1090 to 1095 without gaps. Groups (1092) sits between the
    ''' duplicate count and the same-name count.
    ''' </summary>
    Public Const frmMain_GetReportCountStr_NumOfZeroSizeFiles As Short = 1090
    Public Const frmMain_GetReportCountStr_NumOfDupFiles As Short = 1091
    Public Const frmMain_GetReportCountStr_Groups As Short = 1092
    Public Const frmMain_GetReportCountStr_NumOfSameNameFiles As Short = 1093
    Public Const frmMain_GetReportCountStr_NumOfTruncatedFiles As Short = 1094 '//Truncated, also refer to as LoadingPortion
    Public Const frmMain_GetReportCountStr_NumOfReadingErrorFiles As Short = 1095

    '//srchname()
    Public Const frmMain_SrchSameName_SearchingSameFileName As Short = 1096
    '//srchdup()
    Public Const frmMain_SrchDupCont_ShowingSearchResult As Short = 1097
    '//srchnondup()
    Public Const frmMain_SrchNonDup_ShowingSearchingResult As Short = 1098

    '//Msg in frmMain_SrchFilePortion() and GetFilePortionBuf()
    Public Const frmMain_SrchFilePortions_SearchingFilePortions As Short = 1099
    ''' <summary>
    ''' There are three separate "showing result" texts: SrchDupCont at 1097, SrchNonDup at 1098 and
    ''' this group's ShowingSearchResult at 1101.
    ''' </summary>
    Public Const frmMain_SrchFilePortions_ReadingFileHeadsValue As Short = 1100
    Public Const frmMain_SrchFilePortions_ShowingSearchResult As Short = 1101

    '//Msg in InitSrch()
    Public Const frmMain_InitSrch_PlsSelectAtLeastoneSearchType As Short = 1102
    ''' <summary>
    ''' The pre-search checks use 1102 to 1109. SelectSearchType, SelectIncludedPath and
    ''' SelectSearchTarget are separate entries from the longer "Pls" texts beside them.
    ''' </summary>
    Public Const frmMain_InitSrch_SelectSearchType As Short = 1103
    Public Const frmMain_InitSrch_PlsIncludeAtLeastOnePathB4Search As Short = 1104
    Public Const frmMain_InitSrch_SelectIncludedPath As Short = 1105
    Public Const frmMain_InitSrch_AtLeastOneIncludedPath As Short = 1106
    Public Const frmMain_InitSrch_PlsSelectOneSearchPathB4Search As Short = 1107
    Public Const frmMain_InitSrch_SelectSearchTarget As Short = 1108
    Public Const frmMain_InitSrch_AtLeastOneSearchPathRequired As Short = 1109
    Public Const frmMain_InitSrch_SearchCaption As Short = 1110
    ''' <summary>
    ''' DiscardCurrentSearchSessionQ (1111) and DiscardSearchSession (1124) are two keys at opposite
    ''' ends of the InitSrch run.
    ''' </summary>
    Public Const frmMain_InitSrch_DiscardCurrentSearchSessionQ As Short = 1111
    Public Const frmMain_InitSrch_RiskyNotProtectSysDir As Short = 1112
    Public Const frmMain_InitSrch_ProtectSystemFolder As Short = 1113
    Public Const frmMain_InitSrch_LengthyProcess As Short = 1114 '//modFileOper_DoFileLineUp()
    ''' <summary>
    ''' This is 1215, not the 1115 its neighbours suggest. 1115 belongs to CompletedIn. 1215 lies
    ''' between frmMyMsgBox (1213-1214) and frmOptions (from 1216), so neither of those blocks can
    ''' grow into it.
    ''' </summary>
    Public Const frmMain_InitSrch_BePatient As Short = 1215
    ''' <summary>
    ''' CompletedIn keeps 1115, directly after LengthyProcess (1114). The InitSrch keys after it run
    ''' on to 1124 without gaps.
    ''' </summary>
    Public Const frmMain_InitSrch_CompletedIn As Short = 1115
    Public Const frmMain_InitSrch_Searched As Short = 1116
    Public Const frmMain_InitSrch_Files As Short = 1117
    ''' <summary>
    ''' SearchIsCompleted (1118) and SearchCompleted (1121) are two entries. SmartMarkInfo (1122)
    ''' and SmartMark (1123) are likewise two.
    ''' </summary>
    Public Const frmMain_InitSrch_SearchIsCompleted As Short = 1118
    Public Const frmMain_InitSrch_FileCompared As Short = 1119
    Public Const frmMain_InitSrch_InfoDupFileGroupByUniqueNum As Short = 1120
    Public Const frmMain_InitSrch_SearchCompleted As Short = 1121
    Public Const frmMain_InitSrch_SmartMarkInfo As Short = 1122
    Public Const frmMain_InitSrch_SmartMark As Short = 1123
    Public Const frmMain_InitSrch_DiscardSearchSession As Short = 1124

    '//Msg in InitSettings()
    Public Const frmMain_InitSettings_PhotosOrImages As Short = 1370
    ''' <summary>
    ''' The InitSettings texts use 1370 to 1374, right after AllFile (1369). Although listed here,
    ''' they come after every InitLocale key below except 1375-1377 and 1391-1393 in numeric order.
    ''' </summary>
    Public Const frmMain_InitSettings_MusicOrSongs As Short = 1371
    Public Const frmMain_InitSettings_MovieClips As Short = 1372
    Public Const frmMain_InitSettings_Downloads As Short = 1373
    ''' <summary>
    ''' InitSettings_AllFiles (1374), frmMain_InitLocale_AllFile (1369) and Common_AllFiles (6001)
    ''' are three separate entries.
    ''' </summary>
    Public Const frmMain_InitSettings_AllFiles As Short = 1374

    '//Msg for RemoveMarkedResultFiles()
    Public Const frmMain_RemoveMarkedFiles_MarkedResultFilesIgnored As Short = 1125
    ''' <summary>
    ''' The RemoveMarkedFiles pair, 1125 and 1126, takes the numbers right after InitSrch's 1124,
    ''' even though the InitSettings group sits between them in source.
    ''' </summary>
    Public Const frmMain_RemoveMarkedFiles_IgnoredResultFiles As Short = 1126

    '//Msg in frmMain_InitLocale()
    Public Const frmMain_InitLocale_Browse As Short = 1127
    ''' <summary>
    ''' Define (1128) and NewSearch (1129) follow Browse at 1127. The frmFileOper and frmOptions
    ''' Browse captions also use 1127.
    ''' </summary>
    Public Const frmMain_InitLocale_Define As Short = 1128
    Public Const frmMain_InitLocale_NewSearch As Short = 1129
    ''' <summary>
    ''' NewSearch2 (1368) is a separate text from NewSearch (1129), and Search2 (1367) is separate
    ''' from Search (1131). Each language needs all four entries.
    ''' </summary>
    Public Const frmMain_InitLocale_NewSearch2 As Short = 1368
    ''' <summary>
    ''' Remove, Search and Task use 1130 to 1132. The next InitLocale key, FileType, is 1160,
    ''' because 1133 to 1159 belong to frmFileOper.
    ''' </summary>
    Public Const frmMain_InitLocale_Remove As Short = 1130
    Public Const frmMain_InitLocale_Search As Short = 1131
    Public Const frmMain_InitLocale_Search2 As Short = 1367
    Public Const frmMain_InitLocale_Task As Short = 1132
    Public Const frmMain_InitLocale_FileType As Short = 1160
    Public Const frmMain_InitLocale_SearchType As Short = 1161
    ''' <summary>
    ''' MinFileSize (1162) and MaxFileSize (1163) sit beside KB (1164). frmOptions has its own KB at
    ''' 1240, edited separately.
    ''' </summary>
    Public Const frmMain_InitLocale_MinFileSize As Short = 1162
    Public Const frmMain_InitLocale_MaxFileSize As Short = 1163
    Public Const frmMain_InitLocale_KB As Short = 1164
    Public Const frmMain_InitLocale_DateModified As Short = 1165
    Public Const frmMain_InitLocale_As As Short = 1166
    Public Const frmMain_InitLocale_ExcludeFolder As Short = 1167
    Public Const frmMain_InitLocale_HiddenFoldersNFiles As Short = 1168
    Public Const frmMain_InitLocale_Preview As Short = 1169
    ''' <summary>
    ''' ProtectSystemFolder here is 1170, separate from InitSrch_ProtectSystemFolder (1113).
    ''' </summary>
    Public Const frmMain_InitLocale_ProtectSystemFolder As Short = 1170
    ''' <summary>
    ''' SubFolder (1171) is separate from frmSmartDel_InitLocale_SubFolder (1275).
    ''' </summary>
    Public Const frmMain_InitLocale_SubFolder As Short = 1171
    Public Const frmMain_InitLocale_ShowFileVersion As Short = 1172
    Public Const frmMain_InitLocale_2SearchOptions As Short = 1173
    Public Const frmMain_InitLocale_ReasonableNoClone As Short = 1174
    Public Const frmMain_InitLocale_SelectPaths As Short = 1175
    Public Const frmMain_InitLocale_AboutNoClone As Short = 1176
    Public Const frmMain_InitLocale_Batch As Short = 1177
    Public Const frmMain_InitLocale_BuyNow As Short = 1178
    Public Const frmMain_InitLocale_CheckNewVer As Short = 1179
    Public Const frmMain_InitLocale_ClearAllMarks As Short = 1180
    Public Const frmMain_InitLocale_CopyMarkedFiles As Short = 1181
    Public Const frmMain_InitLocale_DelMarkedFileFromDisk As Short = 1182
    Public Const frmMain_InitLocale_EmailNoClone As Short = 1183
    Public Const frmMain_InitLocale_ExportResultList As Short = 1184
    Public Const frmMain_InitLocale_ResultFiles As Short = 1185
    Public Const frmMain_InitLocale_ContentNIndex As Short = 1186
    Public Const frmMain_InitLocale_InvertMarks As Short = 1187
    Public Const frmMain_InitLocale_LoadSearchSession As Short = 1188
    Public Const frmMain_InitLocale_Menu As Short = 1189
    Public Const frmMain_InitLocale_Help As Short = 1190
    Public Const frmMain_InitLocale_MarkAll As Short = 1191
    Public Const frmMain_InitLocale_MarkSelectedFiles As Short = 1192
    Public Const frmMain_InitLocale_MoveMarkedFiles As Short = 1193
    Public Const frmMain_InitLocale_OpenFile As Short = 1194
    Public Const frmMain_InitLocale_OpenWithDefaultEditor As Short = 1195
    Public Const frmMain_InitLocale_OpenFolder As Short = 1196
    Public Const frmMain_InitLocale_Options As Short = 1197 '//Option Menu
    Public Const frmMain_InitLocale_FileProperties As Short = 1198
    Public Const frmMain_InitLocale_Quit As Short = 1199 '//Exit Menu
    ''' <summary>
    ''' Register here (1200) and frmReg_InitLocale_Register (1267) are separate entries.
    ''' </summary>
    Public Const frmMain_InitLocale_Register As Short = 1200
    Public Const frmMain_InitLocale_IgnoreMarkedFiles As Short = 1201
    ''' <summary>
    ''' Rename (1202) is separate from Common_Rename (3018).
    ''' </summary>
    Public Const frmMain_InitLocale_Rename As Short = 1202
    Public Const frmMain_InitLocale_SaveSearchSessionAs As Short = 1203
    ''' <summary>
    ''' SaveSearchSessionAs (1203) is separate from the mnuSaveAsResultList text at 1039.
    ''' </summary>
    Public Const frmMain_InitLocale_SaveSearchSession As Short = 1204
    Public Const frmMain_InitLocale_MarkingFiles4ArchivalOrRemoval As Short = 1205
    Public Const frmMain_InitLocale_ArchivalOrRemovalOptions As Short = 1206
    Public Const frmMain_InitLocale_Review As Short = 1207
    Public Const frmMain_InitLocale_ShowFileNVersion As Short = 1208
    ''' <summary>
    ''' SmartMarker (1209) is separate from frmSmartDel_cmdMark_Click_SmartMarker (1271).
    ''' </summary>
    Public Const frmMain_InitLocale_SmartMarker As Short = 1209
    Public Const frmMain_InitLocale_SearchSession As Short = 1210
    Public Const frmMain_InitLocale_OnlineSupportForum As Short = 1211
    ''' <summary>
    ''' NoCloneWebSite (1212) ends this run. Because 1213 and 1214 belong to frmMyMsgBox and 1215 to
    ''' InitSrch_BePatient, a new InitLocale text cannot take 1213.
    ''' </summary>
    Public Const frmMain_InitLocale_NoCloneWebSite As Short = 1212

    ''' <summary>
    ''' The result list captions use 1306-1310. They continue after frmTip's 1305, not after 1212.
    ''' </summary>
    Public Const frmMain_InitLocale_ZeroSize As Short = 1306 '//Frame caption of Result List
    Public Const frmMain_InitLocale_Duplicates As Short = 1307 '//Frame caption of Result List
    Public Const frmMain_InitLocale_SameFileName As Short = 1308 '//Frame caption of Result List
    Public Const frmMain_InitLocale_Truncated As Short = 1309 '//Frame caption of Result List
    Public Const frmMain_InitLocale_NonDuplicates As Short = 1310 '//Frame caption of Result List
    ''' <summary>
    ''' Path through FileVersion use 1311 to 1322 without gaps. lib_GenErrHandler_Retry takes 1323,
    ''' so this run cannot grow in place.
    ''' </summary>
    Public Const frmMain_InitLocale_Path As Short = 1311
    Public Const frmMain_InitLocale_FileSize As Short = 1312
    Public Const frmMain_InitLocale_Date As Short = 1313
    Public Const frmMain_InitLocale_Scope As Short = 1314
    ''' <summary>
    ''' SameName (1315) is separate from frmOptions_InitLocale_SameName (1238). Date (1313) is
    ''' likewise separate from frmSmartDel_InitLocale_Date (1287).
    ''' </summary>
    Public Const frmMain_InitLocale_SameName As Short = 1315
    Public Const frmMain_InitLocale_ReportReadErrors As Short = 1316
    Public Const frmMain_InitLocale_Name As Short = 1317
    Public Const frmMain_InitLocale_InFolder As Short = 1318
    Public Const frmMain_InitLocale_DuplicateNumber As Short = 1319
    Public Const frmMain_InitLocale_SizeInBytes As Short = 1320
    ''' <summary>
    ''' DateModify (1321) and DateModified (1165) are two different entries.
    ''' </summary>
    Public Const frmMain_InitLocale_DateModify As Short = 1321
    Public Const frmMain_InitLocale_FileVersion As Short = 1322
    ''' <summary>
    ''' 1359-1366 continue after the Registry IDs 1356-1358 further down. The numbering is shared
    ''' across the whole module.
    ''' </summary>
    Public Const frmMain_InitLocale_Any As Short = 1359
    ''' <summary>
    ''' The date-range choices use 1360 to 1363 in day, week, month and year order, with Any at 1359
    ''' and Specified at 1364.
    ''' </summary>
    Public Const frmMain_InitLocale_SinceLastDay As Short = 1360
    Public Const frmMain_InitLocale_SinceLastWeek As Short = 1361
    Public Const frmMain_InitLocale_SinceLastMonth As Short = 1362
    Public Const frmMain_InitLocale_SinceLastYear As Short = 1363
    Public Const frmMain_InitLocale_Specified As Short = 1364
    ''' <summary>
    ''' SearchTarget (1365) is separate from InitSrch_SelectSearchTarget (1108).
    ''' </summary>
    Public Const frmMain_InitLocale_SearchTarget As Short = 1365
    Public Const frmMain_InitLocale_SearchArea As Short = 1366 '//Frame caption for Search Target in Search Tab
    ''' <summary>
    ''' AllFile takes 1369, the number right after NewSearch2 (1368). In numeric order, Search2 and
    ''' NewSearch2 come first at 1367 and 1368.
    ''' </summary>
    Public Const frmMain_InitLocale_AllFile As Short = 1369
    ''' <summary>
    ''' Sub_Folder, MinSize and MaxSize (1375-1377) are separate texts from SubFolder (1171),
    ''' MinFileSize (1162) and MaxFileSize (1163).
    ''' </summary>
    Public Const frmMain_InitLocale_Sub_Folder As Short = 1375
    ''' <summary>
    ''' MinSize (1376) and MaxSize (1377) close this group. The next number, 1378, went to
    ''' frmSmartDel_InitLocale_Basic.
    ''' </summary>
    Public Const frmMain_InitLocale_MinSize As Short = 1376
    Public Const frmMain_InitLocale_MaxSize As Short = 1377
    ''' <summary>
    ''' 1391-1393 are frmMain texts placed after frmSmartDel's 1378-1390. This is why
    ''' frmSmartDel_InitLocale_Folders jumps to 1394.
    ''' </summary>
    Public Const frmMain_InitLocale_MyDocuments As Short = 1391
    ''' <summary>
    ''' This name starts "initLocale" in lower case. Visual Basic treats that as the same prefix as
    ''' InitLocale, so only the Desktop part keeps the name distinct.
    ''' </summary>
    Public Const frmMain_initLocale_Desktop As Short = 1392
    Public Const frmMain_InitLocale_MyFavourites As Short = 1393

    '//msg in frmFileOper_Init()
    Public Const frmFileOper_SetOpType_MoveFilesCaption As Short = 1133
    ''' <summary>
    ''' The frmFileOper SetOpType keys run 1133 to 1145. They fill the gap between frmMain's Task
    ''' (1132) and FileType (1160).
    ''' </summary>
    Public Const frmFileOper_SetOpType_RemoveEmptyAfterMoving As Short = 1134
    Public Const frmFileOper_SetOpType_MoveWithDirStruct As Short = 1135
    Public Const frmFileOper_SetOpType_OpenDestinationFolderAfterMoving As Short = 1136
    ''' <summary>
    ''' By their names, the move texts end at MoveMarkedFile2DesFolderQ (1137), the copy texts run
    ''' 1138 to 1140, and the delete texts run 1141 to 1144.
    ''' </summary>
    Public Const frmFileOper_SetOpType_MoveMarkedFile2DesFolderQ As Short = 1137
    Public Const frmFileOper_SetOpType_CopyWithDirNStruct As Short = 1138
    Public Const frmFileOper_SetOpType_OpenDestFolderAfterCopying As Short = 1139
    Public Const frmFileOper_SetOpType_CopyMarkedFiles2DestFolderQ As Short = 1140
    ''' <summary>
    ''' DeleteFiles (1141) is separate from Common_DelFilesError (2039) and Common_DelFileError
    ''' (2019).
    ''' </summary>
    Public Const frmFileOper_SetOpType_DeleteFiles As Short = 1141
    Public Const frmFileOper_SetOpType_RemoveEmptyDirAfterDel As Short = 1142

    '//Msg in frmFileOper
    Public Const frmFileOper_SetOpType_WarningDelFileRisk As Short = 1143
    Public Const frmFileOper_SetOpType_DeleteMarkedFilesQ As Short = 1144
    Public Const frmFileOper_SetOpType_RecommendationMoveFiles As Short = 1145
    Public Const frmFileOper_cmdBrowse_Click_SelectDesFolder As Short = 1146
    ''' <summary>
    ''' cmdBrowse (1146) and OKButton_Click (1147) come before the InitLocale keys, which start at
    ''' 1148.
    ''' </summary>
    Public Const frmFileOper_OKButton_Click_DestPathNotExistContinueQ As Short = 1147
    ''' <summary>
    ''' CancelButton (1148) and OKButton (1157) are their own entries, separate from Common_Cancel
    ''' (3037) and Common_OK (3038).
    ''' </summary>
    Public Const frmFileOper_InitLocale_CancelButton As Short = 1148
    Public Const frmFileOper_InitLocale_CreateFolderAsNeed As Short = 1149
    Public Const frmFileOper_InitLocale_DirectoryNStruct As Short = 1150
    Public Const frmFileOper_InitLocale_OpenDestFile As Short = 1151
    Public Const frmFileOper_InitLocale_MoveEmptuDir As Short = 1152
    ''' <summary>
    ''' No constant here uses 1154. The Browse caption below reuses 1127 instead.
    ''' </summary>
    Public Const frmFileOper_InitLocale_YesToAll As Short = 1153

    ''' <summary>
    ''' This shares 1127 with frmMain_InitLocale_Browse, so both Browse buttons show one text.
    ''' Editing "str1127" changes both.
    ''' </summary>
    Public Const frmFileOper_InitLocale_Broswe As Short = 1127
    ''' <summary>
    ''' Dest through RecycleBin run 1155 to 1159. RecycleBin is the last frmFileOper key before
    ''' frmMain's FileType at 1160.
    ''' </summary>
    Public Const frmFileOper_InitLocale_Dest As Short = 1155
    Public Const frmFileOper_InitLocale_Label2 As Short = 1156
    Public Const frmFileOper_InitLocale_OKButton As Short = 1157
    Public Const frmFileOper_InitLocale_DelPermanently As Short = 1158
    Public Const frmFileOper_InitLocale_RecycleBin As Short = 1159

    '//frmMyMsgBox
    Public Const frmMyMsgBox_InitLocale_DonShowThisDialogAgain As Short = 1213
    ''' <summary>
    ''' Dialog (1214) is the last frmMyMsgBox key. The next number, 1215, is
    ''' frmMain_InitSrch_BePatient, so this group cannot grow upward.
    ''' </summary>
    Public Const frmMyMsgBox_InitLocale_Dialog As Short = 1214

    '//Msg for frmOptions
    Public Const frmOptions_cmdBrowse_Click_DefaultEditor As Short = 1216
    ''' <summary>
    ''' The frmOptions click texts run 1216 to 1223. The three ClrHist texts, 1217 to 1219, are one
    ''' per history named.
    ''' </summary>
    Public Const frmOptions_cmdClrHist_Click_PathHistory As Short = 1217
    Public Const frmOptions_cmdClrHist_Click_ExtHistory As Short = 1218
    Public Const frmOptions_cmdClrHist_Click_PatternHistory As Short = 1219
    Public Const frmOptions_cmdResetTips_Click_WarningsNTips As Short = 1220
    Public Const frmOptions_cmdResetTips_Click_ResetWarningsNTips As Short = 1221
    ''' <summary>
    ''' The two txtMinFileSize texts (1222 and 1223) are separate from frmMain's
    ''' MinSizeCannotNegative (1086).
    ''' </summary>
    Public Const frmOptions_txtMinFileSize_Validate_MinFileSize As Short = 1222
    Public Const frmOptions_txtMinFileSize_Validate_MinFile As Short = 1223

    ''' <summary>
    ''' The frmOptions InitLocale keys begin at 1224 and continue to 1243, apart from Browse, which
    ''' uses 1127.
    ''' </summary>
    Public Const frmOptions_InitLocale_FileSize As Short = 1224
    Public Const frmOptions_InitLocale_Filename As Short = 1225
    Public Const frmOptions_InitLocale_FileContent As Short = 1226
    Public Const frmOptions_InitLocale_ShowTipsAtStartup As Short = 1227
    ''' <summary>
    ''' This name has "initLocale" in lower case, which Visual Basic reads as the same prefix as
    ''' InitLocale.
    ''' </summary>
    Public Const frmOptions_initLocale_DisableToolTips As Short = 1228
    Public Const frmOptions_InitLocale_Fileextension As Short = 1229
    ''' <summary>
    ''' This is 1127 again, the same text as the other two Browse captions. No constant here uses
    ''' 1230, the slot this position would suggest.
    ''' </summary>
    Public Const frmOptions_InitLocale_Browse As Short = 1127
    ''' <summary>
    ''' ClearHistory (1231) picks up right after 1230, which no constant here uses.
    ''' </summary>
    Public Const frmOptions_InitLocale_ClearHistory As Short = 1231
    Public Const frmOptions_InitLocale_ResetWarningsNTips As Short = 1232
    Public Const frmOptions_InitLocale_DuplicateFileDefinitions As Short = 1233
    Public Const frmOptions_InitLocale_DefaultEditor As Short = 1234
    Public Const frmOptions_InitLocale_DefaultMinFileSize As Short = 1235
    Public Const frmOptions_InitLocale_Misc As Short = 1236
    Public Const frmOptions_InitLocale_Options As Short = 1237
    ''' <summary>
    ''' SameName (1238) and Duplicates (1239) are separate from frmMain_InitLocale_SameName (1315)
    ''' and frmMain_InitLocale_Duplicates (1307).
    ''' </summary>
    Public Const frmOptions_InitLocale_SameName As Short = 1238
    Public Const frmOptions_InitLocale_Duplicates As Short = 1239
    Public Const frmOptions_InitLocale_KB As Short = 1240
    ''' <summary>
    ''' The three comparison-mode texts use 1241 to 1243 and close frmOptions. frmReg starts at
    ''' 1244.
    ''' </summary>
    Public Const frmOptions_InitLocale_FileContentComparisonMode As Short = 1241
    Public Const frmOptions_InitLocale_ByteByByteComparison As Short = 1242
    Public Const frmOptions_InitLocale_SimpleFuzzyMatch As Short = 1243

    '//frmReg
    Public Const frmReg_cmdOK_Click_Reg As Short = 1244
    ''' <summary>
    ''' UserName (1245) and RegCode (1246) are distinct from Common_UserName (3008), Common_RegCode
    ''' (3009) and frmReg_InitLocale_UserName (1262).
    ''' </summary>
    Public Const frmReg_cmdOK_Click_UserName As Short = 1245
    Public Const frmReg_cmdOK_Click_RegCode As Short = 1246
    Public Const frmReg_cmdOK_Click_ThxPurchase As Short = 1247
    ''' <summary>
    ''' Registered (1248) is separate from Common_Registered (3005).
    ''' </summary>
    Public Const frmReg_cmdOK_Click_Registered As Short = 1248
    ''' <summary>
    ''' No constant here uses 1249 or 1255.
    ''' </summary>
    Public Const frmReg_cmdOK_Click_ToPreventTypingMistakes As Short = 1250
    ''' <summary>
    ''' ClickBuyButton takes 1251, after ToPreventTypingMistakes at 1250.
    ''' </summary>
    Public Const frmReg_cmdOK_Click_ClickBuyButton As Short = 1251

    ''' <summary>
    ''' Registration (1252) continues the cmdOK_Click run. Form_Load starts at 1253 and skips 1255,
    ''' going from EnterRegInfo (1254) to Return2HomeEd (1256).
    ''' </summary>
    Public Const frmReg_cmdOK_Click_Registration As Short = 1252 'Caption
    Public Const frmReg_Form_Load_Thx4purchase As Short = 1253
    Public Const frmReg_Form_Load_EnterRegInfo As Short = 1254
    Public Const frmReg_Form_Load_Return2HomeEd As Short = 1256
    Public Const frmReg_Form_Load_TrialDaysRemained As Short = 1257
    ''' <summary>
    ''' NoCloneRegistration (1258) starts the InitLocale keys, which run without gaps to
    ''' SpecialOffers at 1268.
    ''' </summary>
    Public Const frmReg_InitLocale_NoCloneRegistration As Short = 1258

    Public Const frmReg_InitLocale_NotYetReg As Short = 1259
    Public Const frmReg_InitLocale_TrialPeriodEnd As Short = 1260
    Public Const frmReg_InitLocale_TryNoCloneFirst As Short = 1261
    Public Const frmReg_InitLocale_UserName As Short = 1262
    Public Const frmReg_InitLocale_How2GetRegCode As Short = 1263
    Public Const frmReg_InitLocale_RegistrationCode As Short = 1264
    Public Const frmReg_InitLocale_IfLostRegInfo As Short = 1265
    Public Const frmReg_InitLocale_TryItFirst As Short = 1266
    Public Const frmReg_InitLocale_Register As Short = 1267
    ''' <summary>
    ''' SpecialOffers (1268) is a separate entry from IDR_SPECIALOFFERS_URL (5007).
    ''' </summary>
    Public Const frmReg_InitLocale_SpecialOffers As Short = 1268

    '//frmSmartDel
    Public Const frmSmartDel_cmdMark_Click_KeepAtLeastOneFile As Short = 1269 '//Error message
    ''' <summary>
    ''' The cmdMark texts KeepAtLeastOneFile (1269) and Recommend2KeepOneFile (1270) differ from
    ''' InitLocale_KeepAtLeastOne (1274) and from modSmartMarker_MarkBy_LeaveAtLeast1 (1351).
    ''' </summary>
    Public Const frmSmartDel_cmdMark_Click_Recommend2KeepOneFile As Short = 1270 '//Some folder scan for files, so just mark folder having more than 1 dup file
    Public Const frmSmartDel_cmdMark_Click_SmartMarker As Short = 1271 '//Caption
    ''' <summary>
    ''' Init_Folders (1273) and InitLocale_Folders (1394) are two separate entries.
    ''' </summary>
    Public Const frmSmartDel_Init_SmarkMarkerLoadingValueOf As Short = 1272
    Public Const frmSmartDel_Init_Folders As Short = 1273
    Public Const frmSmartDel_InitLocale_KeepAtLeastOne As Short = 1274
    Public Const frmSmartDel_InitLocale_SubFolder As Short = 1275
    ''' <summary>
    ''' ClearMarks (1276) and ClearAll (1278) sit on either side of 1277.
    ''' frmMain_InitLocale_ClearAllMarks is a separate key at 1180.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_ClearMarks As Short = 1276
    ''' <summary>
    ''' No constant here uses 1277.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_ClearAll As Short = 1278
    Public Const frmSmartDel_InitLocale_GetSelections As Short = 1279
    ''' <summary>
    ''' HelpF1 (1280) is separate from Common_HelpF1 (3002).
    ''' </summary>
    Public Const frmSmartDel_InitLocale_HelpF1 As Short = 1280
    Public Const frmSmartDel_InitLocale_Mark As Short = 1281
    Public Const frmSmartDel_InitLocale_SelectAll As Short = 1282
    Public Const frmSmartDel_InitLocale_SmartMarking As Short = 1283
    ''' <summary>
    ''' The By... criteria use 1284 and 1289 to 1292. MarkFilesFullfillRequirement, MarkingCriteria,
    ''' Date and Version sit between them at 1285 to 1288.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_ByPattern As Short = 1284
    Public Const frmSmartDel_InitLocale_MarkFilesFullfillRequirement As Short = 1285
    Public Const frmSmartDel_InitLocale_MarkingCriteria As Short = 1286
    Public Const frmSmartDel_InitLocale_Date As Short = 1287
    Public Const frmSmartDel_InitLocale_Version As Short = 1288
    Public Const frmSmartDel_InitLocale_ByFolder As Short = 1289
    Public Const frmSmartDel_InitLocale_ByDate As Short = 1290
    Public Const frmSmartDel_InitLocale_BySize As Short = 1291
    Public Const frmSmartDel_InitLocale_ByVersion As Short = 1292
    Public Const frmSmartDel_InitLocale_ChooseDelOrMove As Short = 1293
    ''' <summary>
    ''' 4MultiSelection (1294) is the last number before frmTip's 1295, so later frmSmartDel texts
    ''' continue at 1378 instead.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_4MultiSelection As Short = 1294

    ''' <summary>
    ''' frmSmartDel continues at 1378 because 1375-1377 were taken by frmMain.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_Basic As Short = 1378
    ''' <summary>
    ''' The newer, older, larger and smaller choices run 1380 to 1386, and the four Keep texts run
    ''' 1387 to 1390.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_More As Short = 1379
    Public Const frmSmartDel_InitLocale_Unspecified As Short = 1380
    Public Const frmSmartDel_InitLocale_NewerFile As Short = 1381
    Public Const frmSmartDel_InitLocale_OlderFile As Short = 1382
    Public Const frmSmartDel_InitLocale_LargerFile As Short = 1383
    Public Const frmSmartDel_InitLocale_SmallerFile As Short = 1384
    Public Const frmSmartDel_InitLocale_NewerVer As Short = 1385
    Public Const frmSmartDel_InitLocale_OlderVer As Short = 1386
    Public Const frmSmartDel_InitLocale_KeepNewestFiles As Short = 1387
    Public Const frmSmartDel_InitLocale_KeepOldestFiles As Short = 1388
    Public Const frmSmartDel_InitLocale_KeepNewestVersion As Short = 1389
    Public Const frmSmartDel_InitLocale_KeepOldestVersion As Short = 1390
    ''' <summary>
    ''' Folders, at 1394, is the highest number in the 1000 range. The next new text here would take
    ''' 1395.
    ''' </summary>
    Public Const frmSmartDel_InitLocale_Folders As Short = 1394

    '//frmTip
    Public Const frmTip_chkLoadTipsAtStartup_Click_Options As Short = 1295
    ''' <summary>
    ''' frmTip uses 1295 to 1305. The frmMain result-list captions begin at 1306, directly after
    ''' DidYouKnow.
    ''' </summary>
    Public Const frmTip_chkLoadTipsAtStartup_Click_ShowTipsAtStartup As Short = 1296
    Public Const frmTip_Form_Load_ThatThe As Short = 1297
    Public Const frmTip_Form_Load_FileWasNotFoundQ As Short = 1298
    ''' <summary>
    ''' The Form_Load texts 1297 to 1301 are five separate pieces, and every language needs an entry
    ''' for each.
    ''' </summary>
    Public Const frmTip_Form_Load_CreateATextFileNamed As Short = 1299
    Public Const frmTip_Form_Load_UsingNotePad As Short = 1300
    Public Const frmTip_Form_Load_SameDir As Short = 1301
    Public Const frmTip_InitLocale_ShowTipsAtStartup As Short = 1302
    Public Const frmTip_InitLocale_NextTip As Short = 1303 '//Sometimes, simply caption
    Public Const frmTip_InitLocale_TipOfTheDay As Short = 1304
    Public Const frmTip_InitLocale_DidYouKnow As Short = 1305

    '//msg in lib_GenErrHandler()
    Public Const lib_GenErrHandler_Retry As Short = 1323
    ''' <summary>
    ''' The lib_ReportError keys, 1324 to 1327, follow Retry (1323). This group ends where
    ''' modFileOper begins at 1328.
    ''' </summary>
    Public Const lib_ReportError_Description As Short = 1324
    Public Const lib_ReportError_IfErrorPersists As Short = 1325
    Public Const lib_ReportError_ByProvidingAboutInfo As Short = 1326
    Public Const lib_ReportError_VisitSupportWebQ As Short = 1327

    ''' <summary>
    ''' No constant here uses 1330-1339. BuyOnlineQ jumps to 1340.
    ''' </summary>
    Public Const modFileOper_DoFileOper_CanOnlyOperate As Short = 1328
    ''' <summary>
    ''' Limitation (1329) is followed by BuyOnlineQ at 1340. BuyOnline (1342) is a separate entry
    ''' from BuyOnlineQ.
    ''' </summary>
    Public Const modFileOper_DoFileOper_Limitation As Short = 1329
    Public Const modFileOper_DoFileOper_BuyOnlineQ As Short = 1340
    Public Const modFileOper_DoFileOper_PressF1OrHelp As Short = 1341
    Public Const modFileOper_DoFileOper_BuyOnline As Short = 1342
    ''' <summary>
    ''' The RemoveEmptyDir texts, 1343 to 1345, end this run, and MySHFileOperation takes 1346.
    ''' </summary>
    Public Const modFileOper_RemoveEmptyDir_AndMore As Short = 1343
    Public Const modFileOper_RemoveEmptyDir_EmptyDirRemoved As Short = 1344
    Public Const modFileOper_RemoveEmptyDir_TotalDir As Short = 1345

    '//modFileOper
    Public Const modFileOper_MySHFileOperation As Short = 1346

    '//modSmartMarker
    Public Const modSmartMarker_MarkBy_MarkByError As Short = 1347
    ''' <summary>
    ''' The nine MarkBy keys run 1347 to 1355 without gaps. Each loads like any other text; for
    ''' example, RescueIdx gives "str1355".
    ''' </summary>
    Public Const modSmartMarker_MarkBy_dupEnd As Short = 1348
    Public Const modSmartMarker_MarkBy_CompType As Short = 1349
    Public Const modSmartMarker_MarkBy_MarkMin As Short = 1350
    Public Const modSmartMarker_MarkBy_LeaveAtLeast1 As Short = 1351
    Public Const modSmartMarker_MarkBy_I As Short = 1352
    Public Const modSmartMarker_MarkBy_MaxMin As Short = 1353
    Public Const modSmartMarker_MarkBy_ChkCnt As Short = 1354
    Public Const modSmartMarker_MarkBy_RescueIdx As Short = 1355

    '//Registry
    Public Const Registry_SetRegKeyValue_ErrorOpeningKey As Short = 1356
    ''' <summary>
    ''' ErrorSavingValue (1357) and ErrorClosingKey (1358) are the last keys before frmMain's 1359.
    ''' Common_GetRegKeyValueError (2089) is a separate entry.
    ''' </summary>
    Public Const Registry_SetRegKeyValue_ErrorSavingValue As Short = 1357
    Public Const Registry_SetRegKeyValue_ErrorClosingKey As Short = 1358

    '//==============Message Box Resource from here. Used by all modules/forms==============
    '//Common error msg - for error handling
    Public Const Common_error As Short = 2000
    ''' <summary>
    ''' ErrorGetProgramFileFolderLocation (2001) and GetProgramFilesFolderError (2090) are two
    ''' entries. The common error keys run from 2000 without gaps to 2020.
    ''' </summary>
    Public Const Common_ErrorGetProgramFileFolderLocation As Short = 2001
    ''' <summary>
    ''' Common_CriticalError (2002) is separate from the frmMain CriticalError texts at 1032 and
    ''' 1054.
    ''' </summary>
    Public Const Common_CriticalError As Short = 2002
    Public Const Common_ExecSrchError As Short = 2003
    Public Const Common_SearchError As Short = 2004
    Public Const Common_ExportError As Short = 2005
    Public Const Common_LoadResultListError As Short = 2006
    Public Const Common_MarkAllFilesError As Short = 2007
    ''' <summary>
    ''' There are four move-error keys: MoveFilesError (2008), MoveFileError (2023), MoveFiles_Error
    ''' (2037) and DoMoveFilesError (2077). Check the exact name before editing an entry.
    ''' </summary>
    Public Const Common_MoveFilesError As Short = 2008
    Public Const Common_OpenFileError As Short = 2009
    Public Const Common_LoadingOptionsError As Short = 2010
    Public Const Common_ShowFilePropertiesError As Short = 2011
    Public Const Common_LoadingRegistrationWindowError As Short = 2012
    Public Const Common_IngoreMarkedFilesError As Short = 2013
    Public Const Common_SaveResultListError As Short = 2014
    Public Const Common_ShowVerError As Short = 2015
    ''' <summary>
    ''' ErrorLoadingSmarkMarker (2016) and LoadingSmartMarkerError (2056) are separate entries.
    ''' </summary>
    Public Const Common_ErrorLoadingSmarkMarker As Short = 2016
    ''' <summary>
    ''' FileCannotBeRenamed (2017) and FileCannotRename (2018) are two keys, each translated on its
    ''' own.
    ''' </summary>
    Public Const Common_FileCannotBeRenamed As Short = 2017
    Public Const Common_FileCannotRename As Short = 2018
    ''' <summary>
    ''' There are three delete-error entries: DelFileError (2019), DelFilesError (2039) and
    ''' DoDelFilesError (2080).
    ''' </summary>
    Public Const Common_DelFileError As Short = 2019
    Public Const Common_OpenWithDefaultEditorError As Short = 2020
    ''' <summary>
    ''' No constant here uses 2021.
    ''' </summary>
    Public Const Common_txtMinSzValidateError As Short = 2022
    Public Const Common_MoveFileError As Short = 2023
    Public Const Common_ResultListExportFailed As Short = 2024
    Public Const Common_ErrorUpdatingSelectionStatus As Short = 2025
    Public Const Common_SavingSearchSessionFailed As Short = 2026
    ''' <summary>
    ''' There are three copy-error entries: CopyFileError (2027), CopyFilesError (2038) and
    ''' DoCopyFilesError (2078).
    ''' </summary>
    Public Const Common_CopyFileError As Short = 2027
    Public Const Common_InitRegError As Short = 2028
    Public Const Common_FileReadAll As Short = 2029
    Public Const Common_SrchSameNameError As Short = 2030
    ''' <summary>
    ''' NoCloneEncounteredError is split over three keys, 2031 to 2033, and each needs an entry in
    ''' every language.
    ''' </summary>
    Public Const Common_NoCloneEncounteredError As Short = 2031
    Public Const Common_NoCloneEncounteredError2 As Short = 2032 '//Appearing at the end of error msg
    Public Const Common_NoCloneEncounteredError3 As Short = 2033
    Public Const Common_SrchFilePortionsError As Short = 2034
    Public Const Common_ErrorReadingFileHead As Short = 2035
    ''' <summary>
    ''' InitSrchError (2036) is followed directly by the modFileOper errors at 2037.
    ''' </summary>
    Public Const Common_InitSrchError As Short = 2036

    '//modFileOper
    Public Const Common_MoveFiles_Error As Short = 2037
    Public Const Common_CopyFilesError As Short = 2038
    Public Const Common_DelFilesError As Short = 2039

    '//frmFileOper
    Public Const Common_SetOpTypeError As Short = 2040
    ''' <summary>
    ''' The frmFileOper errors run 2040 to 2044, and the next two keys, 2045 and 2046, follow
    ''' straight on.
    ''' </summary>
    Public Const Common_CancelButtonClickError As Short = 2041
    Public Const Common_cmdBrowseClickError As Short = 2042
    Public Const Common_OKButtonClickError As Short = 2043
    Public Const Common_cmdCancel_ClickError As Short = 2044

    '//frMyMsgBox
    Public Const Common_frmMyMsgBoxForm_LoadError As Short = 2045
    ''' <summary>
    ''' frmOptions_Form_LoadError takes 2047, the number right after this key, so this group cannot
    ''' grow in place.
    ''' </summary>
    Public Const Common_cmdResetTips_ClickError As Short = 2046

    '//frmOptions
    Public Const Common_frmOptionsForm_LoadError As Short = 2047

    '//Reg
    Public Const Common_RegError As Short = 2048

    '//frmRegistration
    Public Const Common_LoadRegFormError As Short = 2049

    '//SrtSettings
    Public Const Common_cmbPattern_ClickError As Short = 2050

    '//SmartDel
    Public Const Common_cmdClearMarks_ClickError As Short = 2051
    ''' <summary>
    ''' Common_error2 sits in the SmartDel block. The tips block below says it must not be used
    ''' there, so check this before sharing it with other forms.
    ''' </summary>
    Public Const Common_error2 As Short = 2052
    ''' <summary>
    ''' The SmartDel error keys run 2051 to 2056, with Common_error2 among them.
    ''' </summary>
    Public Const Common_cmdHelp_ClickError As Short = 2053
    Public Const Common_cmdMark_ClickError As Short = 2054
    Public Const Common_cmdSelAll_ClickError As Short = 2055
    Public Const Common_LoadingSmartMarkerError As Short = 2056

    '//Results
    Public Const Common_InitError As Short = 2057
    ''' <summary>
    ''' lstFolder_MouseMoveError (2058) follows InitError (2057), and TabOptions_ClickError takes
    ''' 2059.
    ''' </summary>
    Public Const Common_lstFolder_MouseMoveError As Short = 2058

    '//Options
    Public Const Common_TabOptions_ClickError As Short = 2059

    '//Tips - don't refer to common_error2
    Public Const Common_DoNextTipError As Short = 2060
    ''' <summary>
    ''' The Tips errors run 2060 to 2066. The cmdOK_ClickError here (2064) belongs to this group by
    ''' its number.
    ''' </summary>
    Public Const Common_LoadTipsError As Short = 2061
    Public Const Common_chkLoadTipsAtStartup_ClickError As Short = 2062
    Public Const Common_cmdNextTip_ClickError As Short = 2063
    Public Const Common_cmdOK_ClickError As Short = 2064
    Public Const Common_frmTipsForm_LoadError As Short = 2065
    Public Const Common_DisplayCurrentTipError As Short = 2066

    '//Storage.bas, used by different modules
    Public Const Common_MyGetWinDirError As Short = 2067
    ''' <summary>
    ''' The Storage keys run 2067 to 2091 without gaps. This run holds the highest error numbers in
    ''' the module.
    ''' </summary>
    Public Const Common_fileCountError As Short = 2068
    Public Const Common_sFileNameError As Short = 2069
    Public Const Common_sAppendError As Short = 2070
    Public Const Common_sNTError As Short = 2071
    Public Const Common_GetTrackingURLError As Short = 2072
    Public Const Common_GetBuyURLError As Short = 2073
    Public Const Common_GetFileDescriptionError As Short = 2074
    Public Const Common_GetPointerToStringError As Short = 2075
    Public Const Common_GetFileVersionError As Short = 2076
    Public Const Common_DoMoveFilesError As Short = 2077
    Public Const Common_DoCopyFilesError As Short = 2078
    Public Const Common_DoFileOperError As Short = 2079
    Public Const Common_DoDelFilesError As Short = 2080
    Public Const Common_RemoveEmptyDirError As Short = 2081
    Public Const Common_BuildDirStructPath2Error As Short = 2082
    ''' <summary>
    ''' MySHFileOperationError (2083) is separate from modFileOper_MySHFileOperation (1346).
    ''' </summary>
    Public Const Common_MySHFileOperationError As Short = 2083
    ''' <summary>
    ''' MyMsgBoxError (2084) and MyMsgBoxNSettingsError (2085) are two entries.
    ''' </summary>
    Public Const Common_MyMsgBoxError As Short = 2084
    Public Const Common_MyMsgBoxNSettingsError As Short = 2085
    Public Const Common_DoSmartMarkerError As Short = 2086
    Public Const Common_MarkDelError As Short = 2087
    Public Const Common_NavigateURLError As Short = 2088
    Public Const Common_GetRegKeyValueError As Short = 2089
    Public Const Common_GetProgramFilesFolderError As Short = 2090
    ''' <summary>
    ''' GetSpecialPathError is 2091, the last error key, so a new error text would take 2092.
    ''' </summary>
    Public Const Common_GetSpecialPathError As Short = 2091 '//Add at Jan 7

    '//==============Non-error msg start here============
    Public Const Common_Yes As Short = 3000
    ''' <summary>
    ''' Common_Yes (3000) and Common_No (3001) are resource IDs. AFFILIATE_No, which is 0, is not
    ''' one of them.
    ''' </summary>
    Public Const Common_No As Short = 3001
    ''' <summary>
    ''' HelpF1 here (3002) is separate from frmSmartDel's HelpF1 at 1280.
    ''' </summary>
    Public Const Common_HelpF1 As Short = 3002
    Public Const Common_NoCloneVer As Short = 3003
    Public Const Common_CopyrightReasonable As Short = 3004
    Public Const Common_Registered As Short = 3005
    ''' <summary>
    ''' EnterpriseEd (3006), HomeEd (3007) and HomeEdUpgradable (3042) are three entries. They are
    ''' also separate from the frmMain InitReg captions at 1087 and 1088.
    ''' </summary>
    Public Const Common_EnterpriseEd As Short = 3006
    Public Const Common_HomeEd As Short = 3007
    ''' <summary>
    ''' 3042 is the next number after Common_mins (3041), not after HomeEd (3007). The non-error
    ''' range therefore ends at 3042.
    ''' </summary>
    Public Const Common_HomeEdUpgradable As Short = 3042

    '//Reg
    Public Const Common_UserName As Short = 3008
    ''' <summary>
    ''' The Reg keys run 3008 to 3013. WebSite (3011) is separate from
    ''' frmMain_InitLocale_NoCloneWebSite (1212).
    ''' </summary>
    Public Const Common_RegCode As Short = 3009
    Public Const Common_Unregistered As Short = 3010
    Public Const Common_WebSite As Short = 3011
    Public Const Common_Email As Short = 3012
    ''' <summary>
    ''' AboutNoClone here (3013) is separate from frmMain_InitLocale_AboutNoClone (1176).
    ''' </summary>
    Public Const Common_AboutNoClone As Short = 3013

    '//Changed issue - Name is not the same as most msg concerned
    Public Const Common_NoClone As Short = 3014
    ''' <summary>
    ''' PlsSelectFile (3015) and SelectAFile (3016) are two keys. PlsTyepNewFileName keeps that
    ''' spelling wherever it is used.
    ''' </summary>
    Public Const Common_PlsSelectFile As Short = 3015
    Public Const Common_SelectAFile As Short = 3016
    Public Const Common_PlsTyepNewFileName As Short = 3017
    Public Const Common_Rename As Short = 3018
    ''' <summary>
    ''' LoadingFiles (3019), Files (3020) and File (3029) are separate from each other and from
    ''' frmMain_InitSrch_Files (1117).
    ''' </summary>
    Public Const Common_LoadingFiles As Short = 3019
    Public Const Common_Files As Short = 3020
    Public Const Common_NoFilesFound As Short = 3021
    Public Const Common_SearchDuplicateFiles As Short = 3022
    Public Const Common_NoCloneIsReady As Short = 3023
    ''' <summary>
    ''' InvalidFileSize (3024) and MaxFileSizeCannotBeNegative (3025) are adjacent but separate
    ''' entries.
    ''' </summary>
    Public Const Common_InvalidFileSize As Short = 3024
    Public Const Common_MaxFileSizeCannotBeNegative As Short = 3025
    Public Const Common_Stopping As Short = 3026
    Public Const Common_Open As Short = 3027
    Public Const Common_Failed As Short = 3028
    Public Const Common_File As Short = 3029
    Public Const Common_ErrorCode As Short = 3030
    ''' <summary>
    ''' No constant here uses 3031 or 3033.
    ''' </summary>
    Public Const Common_ErrorNumber As Short = 3032
    ''' <summary>
    ''' Of takes 3034, after 3033, which no constant here uses.
    ''' </summary>
    Public Const Common_Of As Short = 3034
    Public Const Common_SelectPath As Short = 3035
    ''' <summary>
    ''' Start (3036), Cancel (3037), OK (3038) and Close (3039) differ from frmFileOper's
    ''' CancelButton (1148) and OKButton (1157).
    ''' </summary>
    Public Const Common_Start As Short = 3036
    Public Const Common_Cancel As Short = 3037
    Public Const Common_OK As Short = 3038
    Public Const Common_Close As Short = 3039
    ''' <summary>
    ''' seconds (3040) and mins (3041) are the last keys before HomeEdUpgradable at 3042.
    ''' </summary>
    Public Const Common_seconds As Short = 3040
    Public Const Common_mins As Short = 3041

    '//Symbol
    Public Const Common_dot As Short = 4000
    ''' <summary>
    ''' Each symbol is its own resource entry, so every language can hold its own character for it.
    ''' No constant here uses 4002, so colon follows at 4003.
    ''' </summary>
    Public Const Common_fullStop As Short = 4001
    Public Const Common_colon As Short = 4003
    Public Const Common_hyphen As Short = 4004
    Public Const Common_questionMark As Short = 4005
    Public Const Common_number As Short = 4006
    Public Const Common_openBracket As Short = 4007
    Public Const Common_closeBracket As Short = 4008
    ''' <summary>
    ''' comma (4009) is separate from Common_CommaSeparatedValues (6000).
    ''' </summary>
    Public Const Common_comma As Short = 4009
    Public Const Common_exclamation As Short = 4010

    '//Dialog - in GetComDia
    Public Const Common_CommaSeparatedValues As Short = 6000
    ''' <summary>
    ''' The dialog keys use 6000 to 6003. No constant here uses any number from 5009 to 5999.
    ''' </summary>
    Public Const Common_AllFiles As Short = 6001
    Public Const Common_NoCloneSearchSession As Short = 6002
    Public Const Common_Executables As Short = 6003

    '//if Japanese UI
    Public Const Common_JpCharSet As Short = 7000
    ''' <summary>
    ''' The Jp values load through MyLoadResString like any other text, so they come back as String
    ''' with backslash-n replaced. Code that needs a number from the font-size keys must convert the
    ''' string first.
    ''' </summary>
    Public Const Common_JpFont As Short = 7001
    Public Const Common_JpFontSizeLarge As Short = 7002
    Public Const Common_JpFontSizeMid As Short = 7003
    Public Const Common_JpFontSizeSmall As Short = 7004

    '//Purpose:Replace \n with carriage return, since VB6/7 does not support replacement of carriage return in resource
    Public Function MyLoadResString(ByRef ID As Integer) As String
        ' "\n" means the two characters backslash and n, not a line break. Each pair becomes
        ' CR+LF, so "Line1\nLine2" shows as two lines. A text cannot keep a literal backslash-n.
        ' Replace compares in binary mode by default, so "\N" is left unchanged.
        MyLoadResString = Replace(My.Resources.ResourceManager.GetString("str" & ID), "\n", vbCrLf)
    End Function

End Module
