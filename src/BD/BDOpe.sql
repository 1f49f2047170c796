-- BDOpe.sql: schema of the BDOpe catalog for LorvaTo (T-SQL as SQL Server runs it).
-- Operations catalog. The same script serves the base catalog BDOpe and the per-year catalogs
-- BDOpe_<licence>_<year> (the year-end close copies the whole catalog), so it holds the union of both.
-- Tables that Verifica_Version creates itself (OpeCarPor, OpeCat*_c, OpeCaPo*, OpeSerie, OpeMovDsc), the Cp_* tables
-- that frmFac_AltaCartaPorte creates, and the columns it adds with ALTER TABLE are left out: this is the state before it runs.
-- Batches are separated by GO lines. The catalog itself is created by whoever runs this script.
GO
-- OpePrm: the parameter table, read by position (SELECT * ... darOpe.GetXxx(n) and the OpePrm enum).
-- Positions 150-160 are added at start by Verifica_Version (ALTER TABLE OpePrm ADD ...), so they are not here.
--     0  OpePrm_Cve                char(4)        key, row 0001
--     1  OpePrm_Res001             varchar(50)    not read by the code (name guessed)
--     2  OpePrm_Res002             varchar(50)    not read by the code (name guessed)
--     3  OpePrm_Res003             varchar(50)    not read by the code (name guessed)
--     4  OpePrm_Res004             varchar(50)    not read by the code (name guessed)
--     5  OpePrm_Res005             varchar(50)    not read by the code (name guessed)
--     6  OpePrm_Res006             varchar(50)    not read by the code (name guessed)
--     7  OpePrm_Per                varchar(2)     GetString(7) modMesOpe / OpePrm.Mes
--     8  OpePrm_Aud                char(12)       audited-month vector (set by the year-end close); position guessed
--     9  OpePrm_Dom                varchar(150)   OpePrm.Dom
--    10  OpePrm_Col                varchar(100)   OpePrm.Col
--    11  OpePrm_Ciu                varchar(100)   OpePrm.Ciu
--    12  OpePrm_Rfc                varchar(20)    OpePrm.Rfc
--    13  OpePrm_Tca                decimal(18,6)  GetDecimal OpePrm.Tca
--    14  OpePrm_Msg                varchar(250)   OpePrm.Mensaje
--    15  OpePrm_Int                decimal(18,6)  GetDecimal OpePrm.Interes
--    16  OpePrm_Rev                varchar(100)   OpePrm.Rev_Aut
--    17  OpePrm_Res017             varchar(50)    not read by the code (name guessed)
--    18  OpePrm_Alc                char(3)        OpePrm.Alm_Com (name guessed)
--    19  OpePrm_Alv                char(3)        OpePrm.Alm_Vta
--    20  OpePrm_Adu                varchar(100)   OpePrm.Aduana
--    21  OpePrm_CtaIva             char(19)       OpePrm.CtaIva (name guessed)
--    22  OpePrm_IvaNom             varchar(100)   OpePrm.NomCtaIva (name guessed)
--    23  OpePrm_TipPol             char(2)        OpePrm.Tipo (name guessed)
--    24  OpePrm_CtaComPrv          char(19)       OpePrm.CtaComPrv (name guessed)
--    25  OpePrm_NomComPrv          varchar(100)   OpePrm.NomComPrv (name guessed)
--    26  OpePrm_VecCom             varchar(250)   OpePrm.VecCom
--    27  OpePrm_CtaIvaF            char(19)       OpePrm.CtaIvaF
--    28  OpePrm_IvaNomF            varchar(100)   OpePrm.NomCtaIvaF
--    29  OpePrm_TipPolF            char(2)        OpePrm.TipoF
--    30  OpePrm_CtaComCli          char(19)       OpePrm.CtaComCliF
--    31  OpePrm_NomComCli          varchar(100)   OpePrm.NomComCliF
--    32  OpePrm_VecFac             varchar(250)   OpePrm.VecFac
--    33  OpePrm_CtaVta             char(19)       OpePrm.CtaVta
--    34  OpePrm_CtaVtaNom          varchar(100)   OpePrm.CtaVtaNom
--    35  OpePrm_Res035             varchar(50)    not read by the code (name guessed)
--    36  OpePrm_Res036             varchar(50)    not read by the code (name guessed)
--    37  OpePrm_Res037             varchar(50)    not read by the code (name guessed)
--    38  OpePrm_Res038             varchar(50)    not read by the code (name guessed)
--    39  OpePrm_LugExp             varchar(100)   OpePrm.LugExp
--    40  OpePrm_Msg2               varchar(250)   OpePrm.Mensaje2
--    41  OpePrm_ImpNot             varchar(50)    OpePrm.ImpNot
--    42  OpePrm_CliPub             char(5)        OpePrm.CliPub
--    43  OpePrm_Coment             varchar(250)   OpePrm.Coment
--    44  OpePrm_NumFac             varchar(50)    OpePrm.ForFac
--    45  OpePrm_NumPre             varchar(50)    OpePrm.ForPre
--    46  OpePrm_NumNot             varchar(50)    OpePrm.ForNot
--    47  OpePrm_NumAge             varchar(50)    OpePrm.Age
--    48  OpePrm_Res048             varchar(50)    not read by the code (name guessed)
--    49  OpePrm_Res049             varchar(50)    not read by the code (name guessed)
--    50  OpePrm_Res050             varchar(50)    not read by the code (name guessed)
--    51  OpePrm_Res051             varchar(50)    not read by the code (name guessed)
--    52  OpePrm_Res052             varchar(50)    not read by the code (name guessed)
--    53  OpePrm_Res053             varchar(50)    not read by the code (name guessed)
--    54  OpePrm_Res054             varchar(50)    not read by the code (name guessed)
--    55  OpePrm_Res055             varchar(50)    not read by the code (name guessed)
--    56  OpePrm_Res056             varchar(50)    not read by the code (name guessed)
--    57  OpePrm_Res057             varchar(50)    not read by the code (name guessed)
--    58  OpePrm_Res058             varchar(50)    not read by the code (name guessed)
--    59  OpePrm_Res059             varchar(50)    not read by the code (name guessed)
--    60  OpePrm_Res060             varchar(50)    not read by the code (name guessed)
--    61  OpePrm_Res061             varchar(50)    not read by the code (name guessed)
--    62  OpePrm_Res062             varchar(50)    not read by the code (name guessed)
--    63  OpePrm_Res063             varchar(50)    not read by the code (name guessed)
--    64  OpePrm_NumCar             varchar(50)    OpePrm.CarLin
--    65  OpePrm_NumLin             varchar(50)    OpePrm.LinFac
--    66  OpePrm_Res066             varchar(50)    not read by the code (name guessed)
--    67  OpePrm_Res067             varchar(50)    not read by the code (name guessed)
--    68  OpePrm_Res068             varchar(50)    not read by the code (name guessed)
--    69  OpePrm_Res069             varchar(50)    not read by the code (name guessed)
--    70  OpePrm_Res070             varchar(50)    not read by the code (name guessed)
--    71  OpePrm_Res071             varchar(50)    not read by the code (name guessed)
--    72  OpePrm_Dig                int            GetInt32 OpePrm.DigFac
--    73  OpePrm_Res073             varchar(50)    not read by the code (name guessed)
--    74  OpePrm_Res074             varchar(50)    not read by the code (name guessed)
--    75  OpePrm_Res075             varchar(50)    not read by the code (name guessed)
--    76  OpePrm_Res076             varchar(50)    not read by the code (name guessed)
--    77  OpePrm_Res077             varchar(50)    not read by the code (name guessed)
--    78  OpePrm_Res078             varchar(50)    not read by the code (name guessed)
--    79  OpePrm_Res079             varchar(50)    not read by the code (name guessed)
--    80  OpePrm_Res080             varchar(50)    not read by the code (name guessed)
--    81  OpePrm_Res081             varchar(50)    not read by the code (name guessed)
--    82  OpePrm_FeSer              varchar(20)    OpePrm.mFeSer
--    83  OpePrm_FeRutSel           varchar(250)   OpePrm.mFeRutSel
--    84  OpePrm_FeSelPsw           varchar(100)   OpePrm.mFeSelPsw
--    85  OpePrm_FeRutCer           varchar(250)   OpePrm.mFeRutCer
--    86  OpePrm_FeNumCer           varchar(40)    OpePrm.mFeNumCer
--    87  OpePrm_FeCadCer           text           OpePrm.mFeCadCer
--    88  OpePrm_FeNumApr           varchar(20)    OpePrm.mFeNumApr (name guessed)
--    89  OpePrm_FeAnoApr           char(4)        OpePrm.mFeAnoApr (name guessed)
--    90  OpePrm_Num                varchar(40)    OpePrm.Num
--    91  OpePrm_Cp                 varchar(50)    OpePrm.Cod_Pos
--    92  OpePrm_Mun                varchar(100)   OpePrm.mun
--    93  OpePrm_CveCiu             char(3)        OpePrm.CveCiu
--    94  OpePrm_SvrSmtp            varchar(100)   OpePrm.mSvrSmtp (name guessed)
--    95  OpePrm_CveSmtp            varchar(100)   OpePrm.mCveSmtp (name guessed)
--    96  OpePrm_SegSmtp            char(1)        OpePrm.mSegSmtp (name guessed)
--    97  OpePrm_PtoSmtp            char(5)        OpePrm.mPtoSmtp (name guessed)
--    98  OpePrm_DeEmi              varchar(100)   OpePrm.mDeEmi (name guessed)
--    99  OpePrm_PswEmi             varchar(100)   OpePrm.mPswEmi (name guessed)
--   100  OpePrm_AsuEmi             varchar(250)   OpePrm.mAsuEmi (name guessed)
--   101  OpePrm_MsgEmi             varchar(500)   OpePrm.mMsgEmi (name guessed)
--   102  OpePrm_Copia              varchar(100)   OpePrm.mCopia (name guessed)
--   103  OpePrm_Iva0               decimal(18,6)  GetDecimal OpePrm.mIva0
--   104  OpePrm_Iva1               decimal(18,6)  GetDecimal OpePrm.mIva1
--   105  OpePrm_Iva2               decimal(18,6)  GetDecimal OpePrm.mIva2
--   106  OpePrm_Iva3               decimal(18,6)  GetDecimal OpePrm.mIva3
--   107  OpePrm_Pac                int            GetInt32 OpePrm.mNumPac
--   108  OpePrm_Usuario            varchar(100)   OpePrm.mUsuPac
--   109  OpePrm_Password           varchar(100)   OpePrm.mPswPac
--   110  OpePrm_DomExe             varchar(150)   OpePrm.mDomExe
--   111  OpePrm_NumExe             varchar(40)    OpePrm.mNumExe
--   112  OpePrm_ColExe             varchar(100)   OpePrm.mColExe
--   113  OpePrm_ExpEn              char(3)        OpePrm.mExpEn
--   114  OpePrm_CpExe              varchar(50)    OpePrm.mCpExe
--   115  OpePrm_MunExe             varchar(100)   OpePrm.mMunExe
--   116  OpePrm_RegFis             int            GetInt32 OpePrm.mintRegFis
--   117  OpePrm_ForPag             int            GetInt32 OpePrm.mintForPag
--   118  OpePrm_MetPag             int            GetInt32 OpePrm.mintMetPag
--   119  OpePrm_NumSuc             char(3)        GetString mNumSuc (name guessed)
--   120  OpePrm_Res120             varchar(50)    not read by the code (name guessed)
--   121  OpePrm_Res121             varchar(50)    not read by the code (name guessed)
--   122  OpePrm_Res122             varchar(50)    not read by the code (name guessed)
--   123  OpePrm_TipFac             char(1)        GetString mTipFac
--   124  OpePrm_RetIsr             decimal(18,6)  GetDecimal mdecPorRetIsr
--   125  OpePrm_RetIva             decimal(18,6)  GetDecimal mdecPorRetIva
--   126  OpePrm_CtaIsrRet          char(19)       mCtaIsrRet
--   127  OpePrm_NomCtaIsrRet       varchar(100)   mNomCtaIsrRet
--   128  OpePrm_CtaIvaRet          char(19)       mCtaIvaRet
--   129  OpePrm_NomCtaIvaRet       varchar(100)   mNomCtaIvaRet
--   130  OpePrm_Res130             varchar(50)    not read by the code (name guessed)
--   131  OpePrm_Res131             varchar(50)    not read by the code (name guessed)
--   132  OpePrm_Res132             varchar(50)    not read by the code (name guessed)
--   133  OpePrm_Res133             varchar(50)    not read by the code (name guessed)
--   134  OpePrm_PorcDesp           decimal(18,6)  GetDecimal mdecPorDes
--   135  OpePrm_PorcRecRes         decimal(18,6)  GetDecimal mdecPorRecRes
--   136  OpePrm_PorcFlet           decimal(18,6)  GetDecimal mdecPorFle
--   137  OpePrm_Res137             varchar(50)    not read by the code (name guessed)
--   138  OpePrm_IdeCli             varchar(50)    mCveIdeCli
--   139  OpePrm_IdePrv             varchar(50)    mCveIdePrv
--   140  OpePrm_VecVar             varchar(500)   strVecVarios, 500 positions (name guessed)
--   141  OpePrm_Res141             varchar(50)    not read by the code (name guessed)
--   142  OpePrm_Res142             varchar(50)    not read by the code (name guessed)
--   143  OpePrm_Res143             varchar(50)    not read by the code (name guessed)
--   144  OpePrm_Res144             varchar(50)    not read by the code (name guessed)
--   145  OpePrm_Res145             varchar(50)    not read by the code (name guessed)
--   146  OpePrm_UsoCfdi            int            GetInt32 mintUsoCfdi
--   147  OpePrm_RfcPac             varchar(20)    mRfcPac
--   148  OpePrm_Ban                char(3)        mCveBan
--   149  OpePrm_Tip                char(2)        mCveTip
--   150  OpePrm_CveBcoSat          char(3)        added by Verifica_Version (ALTER TABLE ADD) mCveBcoSatRec
--   151  OpePrm_CtaBcoSat          char(20)       added by Verifica_Version (ALTER TABLE ADD) mCtaBcoSatRec
--   152  OpePrm_CtaIvaPorPag       char(19)       added by Verifica_Version (ALTER TABLE ADD) mCtaIvaPorPag
--   153  OpePrm_NomCtaIvaPorPag    char(100)      added by Verifica_Version (ALTER TABLE ADD) mNomCtaIvaPorPag
--   154  OpePrm_InsPdv             char(80)       added by Verifica_Version (ALTER TABLE ADD) 
--   155  OpePrm_CtaIvaRetOut       char(19)       added by Verifica_Version (ALTER TABLE ADD) 
--   156  OpePrm_NomCtaIvaRetOut    char(100)      added by Verifica_Version (ALTER TABLE ADD) 
--   157  OpePrm_PorOut             decimal(18, 6) added by Verifica_Version (ALTER TABLE ADD) 
--   158  OpePrm_PorRetIsr          decimal(18, 6) added by Verifica_Version (ALTER TABLE ADD) 
--   159  OpePrm_CtaIeps            char(19)       added by Verifica_Version (ALTER TABLE ADD) strCtaIeps (frmFac_ManCtaIva)
--   160  OpePrm_NomCtaIeps         char(100)      added by Verifica_Version (ALTER TABLE ADD) strDesIeps (frmFac_ManCtaIva)
CREATE TABLE OpePrm (
    OpePrm_Cve char(4) NOT NULL,
    OpePrm_Res001 varchar(50) NULL,
    OpePrm_Res002 varchar(50) NULL,
    OpePrm_Res003 varchar(50) NULL,
    OpePrm_Res004 varchar(50) NULL,
    OpePrm_Res005 varchar(50) NULL,
    OpePrm_Res006 varchar(50) NULL,
    OpePrm_Per varchar(2) NULL,
    OpePrm_Aud char(12) NULL,
    OpePrm_Dom varchar(150) NULL,
    OpePrm_Col varchar(100) NULL,
    OpePrm_Ciu varchar(100) NULL,
    OpePrm_Rfc varchar(20) NULL,
    OpePrm_Tca decimal(18,6) NULL,
    OpePrm_Msg varchar(250) NULL,
    OpePrm_Int decimal(18,6) NULL,
    OpePrm_Rev varchar(100) NULL,
    OpePrm_Res017 varchar(50) NULL,
    OpePrm_Alc char(3) NULL,
    OpePrm_Alv char(3) NULL,
    OpePrm_Adu varchar(100) NULL,
    OpePrm_CtaIva char(19) NULL,
    OpePrm_IvaNom varchar(100) NULL,
    OpePrm_TipPol char(2) NULL,
    OpePrm_CtaComPrv char(19) NULL,
    OpePrm_NomComPrv varchar(100) NULL,
    OpePrm_VecCom varchar(250) NULL,
    OpePrm_CtaIvaF char(19) NULL,
    OpePrm_IvaNomF varchar(100) NULL,
    OpePrm_TipPolF char(2) NULL,
    OpePrm_CtaComCli char(19) NULL,
    OpePrm_NomComCli varchar(100) NULL,
    OpePrm_VecFac varchar(250) NULL,
    OpePrm_CtaVta char(19) NULL,
    OpePrm_CtaVtaNom varchar(100) NULL,
    OpePrm_Res035 varchar(50) NULL,
    OpePrm_Res036 varchar(50) NULL,
    OpePrm_Res037 varchar(50) NULL,
    OpePrm_Res038 varchar(50) NULL,
    OpePrm_LugExp varchar(100) NULL,
    OpePrm_Msg2 varchar(250) NULL,
    OpePrm_ImpNot varchar(50) NULL,
    OpePrm_CliPub char(5) NULL,
    OpePrm_Coment varchar(250) NULL,
    OpePrm_NumFac varchar(50) NULL,
    OpePrm_NumPre varchar(50) NULL,
    OpePrm_NumNot varchar(50) NULL,
    OpePrm_NumAge varchar(50) NULL,
    OpePrm_Res048 varchar(50) NULL,
    OpePrm_Res049 varchar(50) NULL,
    OpePrm_Res050 varchar(50) NULL,
    OpePrm_Res051 varchar(50) NULL,
    OpePrm_Res052 varchar(50) NULL,
    OpePrm_Res053 varchar(50) NULL,
    OpePrm_Res054 varchar(50) NULL,
    OpePrm_Res055 varchar(50) NULL,
    OpePrm_Res056 varchar(50) NULL,
    OpePrm_Res057 varchar(50) NULL,
    OpePrm_Res058 varchar(50) NULL,
    OpePrm_Res059 varchar(50) NULL,
    OpePrm_Res060 varchar(50) NULL,
    OpePrm_Res061 varchar(50) NULL,
    OpePrm_Res062 varchar(50) NULL,
    OpePrm_Res063 varchar(50) NULL,
    OpePrm_NumCar varchar(50) NULL,
    OpePrm_NumLin varchar(50) NULL,
    OpePrm_Res066 varchar(50) NULL,
    OpePrm_Res067 varchar(50) NULL,
    OpePrm_Res068 varchar(50) NULL,
    OpePrm_Res069 varchar(50) NULL,
    OpePrm_Res070 varchar(50) NULL,
    OpePrm_Res071 varchar(50) NULL,
    OpePrm_Dig int NULL,
    OpePrm_Res073 varchar(50) NULL,
    OpePrm_Res074 varchar(50) NULL,
    OpePrm_Res075 varchar(50) NULL,
    OpePrm_Res076 varchar(50) NULL,
    OpePrm_Res077 varchar(50) NULL,
    OpePrm_Res078 varchar(50) NULL,
    OpePrm_Res079 varchar(50) NULL,
    OpePrm_Res080 varchar(50) NULL,
    OpePrm_Res081 varchar(50) NULL,
    OpePrm_FeSer varchar(20) NULL,
    OpePrm_FeRutSel varchar(250) NULL,
    OpePrm_FeSelPsw varchar(100) NULL,
    OpePrm_FeRutCer varchar(250) NULL,
    OpePrm_FeNumCer varchar(40) NULL,
    OpePrm_FeCadCer text NULL,
    OpePrm_FeNumApr varchar(20) NULL,
    OpePrm_FeAnoApr char(4) NULL,
    OpePrm_Num varchar(40) NULL,
    OpePrm_Cp varchar(50) NULL,
    OpePrm_Mun varchar(100) NULL,
    OpePrm_CveCiu char(3) NULL,
    OpePrm_SvrSmtp varchar(100) NULL,
    OpePrm_CveSmtp varchar(100) NULL,
    OpePrm_SegSmtp char(1) NULL,
    OpePrm_PtoSmtp char(5) NULL,
    OpePrm_DeEmi varchar(100) NULL,
    OpePrm_PswEmi varchar(100) NULL,
    OpePrm_AsuEmi varchar(250) NULL,
    OpePrm_MsgEmi varchar(500) NULL,
    OpePrm_Copia varchar(100) NULL,
    OpePrm_Iva0 decimal(18,6) NULL,
    OpePrm_Iva1 decimal(18,6) NULL,
    OpePrm_Iva2 decimal(18,6) NULL,
    OpePrm_Iva3 decimal(18,6) NULL,
    OpePrm_Pac int NULL,
    OpePrm_Usuario varchar(100) NULL,
    OpePrm_Password varchar(100) NULL,
    OpePrm_DomExe varchar(150) NULL,
    OpePrm_NumExe varchar(40) NULL,
    OpePrm_ColExe varchar(100) NULL,
    OpePrm_ExpEn char(3) NULL,
    OpePrm_CpExe varchar(50) NULL,
    OpePrm_MunExe varchar(100) NULL,
    OpePrm_RegFis int NULL,
    OpePrm_ForPag int NULL,
    OpePrm_MetPag int NULL,
    OpePrm_NumSuc char(3) NULL,
    OpePrm_Res120 varchar(50) NULL,
    OpePrm_Res121 varchar(50) NULL,
    OpePrm_Res122 varchar(50) NULL,
    OpePrm_TipFac char(1) NULL,
    OpePrm_RetIsr decimal(18,6) NULL,
    OpePrm_RetIva decimal(18,6) NULL,
    OpePrm_CtaIsrRet char(19) NULL,
    OpePrm_NomCtaIsrRet varchar(100) NULL,
    OpePrm_CtaIvaRet char(19) NULL,
    OpePrm_NomCtaIvaRet varchar(100) NULL,
    OpePrm_Res130 varchar(50) NULL,
    OpePrm_Res131 varchar(50) NULL,
    OpePrm_Res132 varchar(50) NULL,
    OpePrm_Res133 varchar(50) NULL,
    OpePrm_PorcDesp decimal(18,6) NULL,
    OpePrm_PorcRecRes decimal(18,6) NULL,
    OpePrm_PorcFlet decimal(18,6) NULL,
    OpePrm_Res137 varchar(50) NULL,
    OpePrm_IdeCli varchar(50) NULL,
    OpePrm_IdePrv varchar(50) NULL,
    OpePrm_VecVar varchar(500) NULL,
    OpePrm_Res141 varchar(50) NULL,
    OpePrm_Res142 varchar(50) NULL,
    OpePrm_Res143 varchar(50) NULL,
    OpePrm_Res144 varchar(50) NULL,
    OpePrm_Res145 varchar(50) NULL,
    OpePrm_UsoCfdi int NULL,
    OpePrm_RfcPac varchar(20) NULL,
    OpePrm_Ban char(3) NULL,
    OpePrm_Tip char(2) NULL,
    CONSTRAINT PK_OpePrm PRIMARY KEY (OpePrm_Cve)
)
GO
-- The parameter row every form reads (WHERE OpePrm_Cve = '0001'): the values the code itself falls back to,
-- option vectors of 250 zeros, 500 blanks for the miscellaneous vector, empty texts, no city key (NULL, as Datos generales saves a blank one).
INSERT INTO OpePrm (OpePrm_Cve, OpePrm_Per, OpePrm_Aud, OpePrm_Tca, OpePrm_Int, OpePrm_Alc, OpePrm_Alv, OpePrm_VecCom, OpePrm_VecFac, OpePrm_Dig, OpePrm_SvrSmtp, OpePrm_SegSmtp, OpePrm_PtoSmtp, OpePrm_Iva0, OpePrm_Iva1, OpePrm_Iva2, OpePrm_Iva3, OpePrm_Pac, OpePrm_RegFis, OpePrm_ForPag, OpePrm_MetPag, OpePrm_NumSuc, OpePrm_TipFac, OpePrm_RetIsr, OpePrm_RetIva, OpePrm_PorcDesp, OpePrm_PorcRecRes, OpePrm_PorcFlet, OpePrm_VecVar, OpePrm_UsoCfdi, OpePrm_Dom, OpePrm_Col, OpePrm_Ciu, OpePrm_Rfc, OpePrm_Msg, OpePrm_Rev, OpePrm_Adu, OpePrm_CtaIva, OpePrm_IvaNom, OpePrm_TipPol, OpePrm_CtaComPrv, OpePrm_NomComPrv, OpePrm_CtaIvaF, OpePrm_IvaNomF, OpePrm_TipPolF, OpePrm_CtaComCli, OpePrm_NomComCli, OpePrm_CtaVta, OpePrm_CtaVtaNom, OpePrm_LugExp, OpePrm_Msg2, OpePrm_ImpNot, OpePrm_CliPub, OpePrm_Coment, OpePrm_NumFac, OpePrm_NumPre, OpePrm_NumNot, OpePrm_NumAge, OpePrm_NumCar, OpePrm_NumLin, OpePrm_FeSer, OpePrm_FeRutSel, OpePrm_FeSelPsw, OpePrm_FeRutCer, OpePrm_FeNumCer, OpePrm_FeCadCer, OpePrm_FeNumApr, OpePrm_FeAnoApr, OpePrm_Num, OpePrm_Cp, OpePrm_Mun, OpePrm_CveSmtp, OpePrm_DeEmi, OpePrm_PswEmi, OpePrm_AsuEmi, OpePrm_MsgEmi, OpePrm_Copia, OpePrm_Usuario, OpePrm_Password, OpePrm_DomExe, OpePrm_NumExe, OpePrm_ColExe, OpePrm_ExpEn, OpePrm_CpExe, OpePrm_MunExe, OpePrm_CtaIsrRet, OpePrm_NomCtaIsrRet, OpePrm_CtaIvaRet, OpePrm_NomCtaIvaRet, OpePrm_IdeCli, OpePrm_IdePrv, OpePrm_RfcPac, OpePrm_Ban, OpePrm_Tip) VALUES ('0001', '1', '000000000000', 1, 0, '001', '001', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', 8, 'smtp.live.com', '0', '587', 16, 11, 0, 0, 0, 0, 0, 0, '000', '0', 0, 0, 0, 0, 0, '                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                                    ', 0, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '')
GO
-- Folio counters, read by position as Int32: 2 Ent, 3 credit notes, 4 invoices, 5 Sal, 6 Dev, 7 Tra, 8 Ven, 9 Oco,
-- 11 Ren, 12 Pre, 13 Pdp, 14 tickets, 15 Con, 18 payment receipts. Names of 3, 14, 17 and 18 guessed.
CREATE TABLE OpeFol (
    OpeFol_Cve char(4) NOT NULL,
    OpeFol_FolCom int NULL,
    OpeFol_FolEnt int NULL,
    OpeFol_FolNcr int NULL,
    OpeFol_FolFac int NULL,
    OpeFol_FolSal int NULL,
    OpeFol_FolDev int NULL,
    OpeFol_FolTra int NULL,
    OpeFol_FolVen int NULL,
    OpeFol_FolOco int NULL,
    OpeFol_FolImp int NULL,
    OpeFol_FolRen int NULL,
    OpeFol_FolPre int NULL,
    OpeFol_FolPdp int NULL,
    OpeFol_FolTkt int NULL,
    OpeFol_FolCon int NULL,
    OpeFol_FolTpp int NULL,
    OpeFol_FolRes int NULL,
    OpeFol_FolPag int NULL,
    CONSTRAINT PK_OpeFol PRIMARY KEY (OpeFol_Cve)
)
GO
INSERT INTO OpeFol (OpeFol_Cve, OpeFol_FolCom, OpeFol_FolEnt, OpeFol_FolNcr, OpeFol_FolFac, OpeFol_FolSal, OpeFol_FolDev, OpeFol_FolTra, OpeFol_FolVen, OpeFol_FolOco, OpeFol_FolImp, OpeFol_FolRen, OpeFol_FolPre, OpeFol_FolPdp, OpeFol_FolTkt, OpeFol_FolCon, OpeFol_FolTpp, OpeFol_FolRes, OpeFol_FolPag) VALUES ('0001', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO
-- Electronic folio ranges: read by position 0/1 Int32, 4/5 String (names 2-5 guessed).
CREATE TABLE OpeFeFol (
    OpeFeFol_Ini int NULL,
    OpeFeFol_Fin int NULL,
    OpeFeFol_Ser varchar(20) NULL,
    OpeFeFol_Fec datetime NULL,
    OpeFeFol_NumApr varchar(20) NULL,
    OpeFeFol_AnoApr char(4) NULL
)
GO
-- Cities: GetString(1) city, (2) state, (3) country.
CREATE TABLE OpeCiu (
    OpeCiu_Cve char(3) NOT NULL,
    OpeCiu_Ciu varchar(100) NULL,
    OpeCiu_Edo varchar(100) NULL,
    OpeCiu_Pai varchar(100) NULL,
    CONSTRAINT PK_OpeCiu PRIMARY KEY (OpeCiu_Cve)
)
GO
-- SAT bank catalog: GetString(1) name, GetString(3) RFC (column 2 guessed).
CREATE TABLE OpeSatBan (
    OpeSatBan_Cve char(3) NOT NULL,
    OpeSatBan_Nom varchar(100) NULL,
    OpeSatBan_Des varchar(250) NULL,
    OpeSatBan_Rfc varchar(20) NULL,
    CONSTRAINT PK_OpeSatBan PRIMARY KEY (OpeSatBan_Cve)
)
GO
-- Loaded by Alta_PaisesSat (INSERT without a column list).
CREATE TABLE OpePaiSat (
    OpePaiSat_Cve char(3) NULL,
    OpePaiSat_Nom varchar(100) NULL
)
GO
-- Loaded by Alta_EstacionesSat (INSERT without a column list; names guessed).
CREATE TABLE OpeEstSat (
    OpeEstSat_Cve char(10) NULL,
    OpeEstSat_Nom varchar(100) NULL
)
GO
-- Document headers. INSERT ... VALUES (56 values) fills every column after the IDENTITY one; readers use
-- positions 2-55 (Tip=2 ... TipFac=55). DBCC CHECKIDENT(OpeDoc) in the year-end close. Name of column 0 guessed.
CREATE TABLE OpeDoc (
    OpeDoc_Con int IDENTITY(1,1) NOT NULL,
    OpeDoc_Cve varchar(30) NULL,
    OpeDoc_Tip char(1) NULL,
    OpeDoc_Num char(5) NULL,
    OpeDoc_Fac char(15) NULL,
    OpeDoc_Nom char(150) NULL,
    OpeDoc_Alo char(3) NULL,
    OpeDoc_Ald char(3) NULL,
    OpeDoc_Fec datetime NULL,
    OpeDoc_Dsc decimal(18,6) NULL,
    OpeDoc_Tca decimal(18,6) NULL,
    OpeDoc_Ies decimal(18,6) NULL,
    OpeDoc_Piv decimal(18,6) NULL,
    OpeDoc_Iva decimal(18,6) NULL,
    OpeDoc_Mon char(1) NULL,
    OpeDoc_Ped varchar(50) NULL,
    OpeDoc_Fei datetime NULL,
    OpeDoc_Adu varchar(100) NULL,
    OpeDoc_Tiv char(2) NULL,
    OpeDoc_Pol varchar(20) NULL,
    OpeDoc_Hoj varchar(50) NULL,
    OpeDoc_Ord varchar(50) NULL,
    OpeDoc_Age varchar(4) NULL,
    OpeDoc_Cc varchar(50) NULL,
    OpeDoc_FePed varchar(50) NULL,
    OpeDoc_FeFei varchar(50) NULL,
    OpeDoc_FeAdu varchar(100) NULL,
    OpeDoc_FeCadOri text NULL,
    OpeDoc_FeSelDig text NULL,
    OpeDoc_FeFec varchar(50) NULL,
    OpeDoc_FeNumCer varchar(40) NULL,
    OpeDoc_FeNumApr varchar(20) NULL,
    OpeDoc_FeAnoApr char(4) NULL,
    OpeDoc_FeSer varchar(20) NULL,
    OpeDoc_FeImp decimal(18,6) NULL,
    OpeDoc_FeSta char(1) NULL,
    OpeDoc_FeCanc datetime NULL,
    OpeDoc_Uuid varchar(50) NULL,
    OpeDoc_FecCert varchar(50) NULL,
    OpeDoc_Qrc text NULL,
    OpeDoc_CadOriCerSat text NULL,
    OpeDoc_SelloSat text NULL,
    OpeDoc_CertSat text NULL,
    OpeDoc_RegFis varchar(100) NULL,
    OpeDoc_ForPag varchar(100) NULL,
    OpeDoc_MetPag varchar(100) NULL,
    OpeDoc_CtaPag varchar(50) NULL,
    OpeDoc_NumSuc char(3) NULL,
    OpeDoc_StaRem char(1) NULL,
    OpeDoc_StaPagRem char(1) NULL,
    OpeDoc_FacPagRem char(15) NULL,
    OpeDoc_FecPagRem datetime NULL,
    OpeDoc_SubTot decimal(18,6) NULL,
    OpeDoc_RetIsr decimal(18,6) NULL,
    OpeDoc_RetIva decimal(18,6) NULL,
    OpeDoc_TipFac char(1) NULL,
    OpeDoc_Cms decimal(18,6) NULL,
    CONSTRAINT PK_OpeDoc PRIMARY KEY (OpeDoc_Con)
)
GO
CREATE INDEX IX_OpeDoc_Cve ON OpeDoc (OpeDoc_Cve)
GO
-- Document lines: INSERT ... VALUES (Cve, Ins, Can, Uni, Cto, Iva, Pes, Txt) after the IDENTITY.
CREATE TABLE OpeMov (
    OpeMov_Con int IDENTITY(1,1) NOT NULL,
    OpeMov_Cve varchar(30) NULL,
    OpeMov_Ins char(6) NULL,
    OpeMov_Can decimal(18,6) NULL,
    OpeMov_Uni decimal(18,6) NULL,
    OpeMov_Cto decimal(18,6) NULL,
    OpeMov_Iva decimal(18,6) NULL,
    OpeMov_Pes decimal(18,6) NULL,
    OpeMov_Txt varchar(250) NULL,
    CONSTRAINT PK_OpeMov PRIMARY KEY (OpeMov_Con)
)
GO
CREATE INDEX IX_OpeMov_Cve ON OpeMov (OpeMov_Cve)
GO
-- Payment receipts (INSERT ... VALUES with 32 values in this order; readers use 2 Fec, 3 Cli, 4 Imp, 6-8, 20-30).
CREATE TABLE OpeDocPag (
    OpeDocPag_Fol int NULL,
    OpeDocPag_Ser varchar(20) NULL,
    OpeDocPag_Fec datetime NULL,
    OpeDocPag_Cli char(5) NULL,
    OpeDocPag_Imp decimal(18,6) NULL,
    OpeDocPag_FecPag datetime NULL,
    OpeDocPag_ForPag char(2) NULL,
    OpeDocPag_Mon char(3) NULL,
    OpeDocPag_Tca decimal(18,6) NULL,
    OpeDocPag_NumOpe varchar(100) NULL,
    OpeDocPag_RfcEmi varchar(20) NULL,
    OpeDocPag_BcoEmi varchar(100) NULL,
    OpeDocPag_CtaEmi varchar(50) NULL,
    OpeDocPag_RfcRec varchar(20) NULL,
    OpeDocPag_BcoRec varchar(100) NULL,
    OpeDocPag_CtaRec varchar(50) NULL,
    OpeDocPag_TipCadPag varchar(50) NULL,
    OpeDocPag_CerPag text NULL,
    OpeDocPag_CadPag text NULL,
    OpeDocPag_SelPag text NULL,
    OpeDocPag_FecCert varchar(50) NULL,
    OpeDocPag_FeNumCer varchar(40) NULL,
    OpeDocPag_CertSat text NULL,
    OpeDocPag_CadOriCerSat text NULL,
    OpeDocPag_SelloSat text NULL,
    OpeDocPag_FeSelDig text NULL,
    OpeDocPag_Qrc text NULL,
    OpeDocPag_FeFec varchar(50) NULL,
    OpeDocPag_Uuid varchar(50) NULL,
    OpeDocPag_Des varchar(250) NULL,
    OpeDocPag_Pol varchar(20) NULL,
    OpeDocPag_strFol varchar(20) NULL
)
GO
-- Invoices paid by a receipt. TcaPag, PagOri, PagMon, AplIva are added by Verifica_Version.
CREATE TABLE OpeCdxPag (
    OpeCdxPag_Fol int NULL,
    OpeCdxPag_Fac char(15) NULL,
    OpeCdxPag_Ser varchar(20) NULL,
    OpeCdxPag_SalAnt decimal(18,2) NULL,
    OpeCdxPag_NumPar int NULL,
    OpeCdxPag_Imp decimal(18,2) NULL,
    OpeCdxPag_Cli char(5) NULL,
    OpeCdxPag_Uuid varchar(50) NULL,
    OpeCdxPag_Mon char(3) NULL,
    OpeCdxPag_Tca decimal(18,6) NULL,
    OpeCdxPag_MetPag char(3) NULL
)
GO
-- Clients, read by position: 1 Rfc, 2 Nom, 3 Dom, 4 Col, 5 city key, 6 Cp, 9 e-mail, 10 Fol, 11 Curp, 14 border flag,
-- 16-19 accounts, 20 price list, 21 Dsc(dec), 22 days(int), 23 credit(dec), 24 zone, 25 trade name, 26 Num, 27 Mun, 28 e-mail 2,
-- 30-32 RegFis/ForPag/MetPag (int), 33 CtaPag, 34 bank, 35 account, 37 agent, 38 UsoCfdi (int).
-- Names of 7, 8, 14, 18, 19, 22-24, 28, 29, 36, 37, 39 guessed.
CREATE TABLE OpeCli (
    OpeCli_Cve char(5) NOT NULL,
    OpeCli_Rfc varchar(20) NULL,
    OpeCli_Nom char(150) NULL,
    OpeCli_Dom varchar(150) NULL,
    OpeCli_Col varchar(100) NULL,
    OpeCli_Ciu char(3) NULL,
    OpeCli_Cp varchar(50) NULL,
    OpeCli_Tel varchar(50) NULL,
    OpeCli_Fax varchar(50) NULL,
    OpeCli_Ema varchar(100) NULL,
    OpeCli_Fol varchar(50) NULL,
    OpeCli_Cur varchar(20) NULL,
    OpeCli_Gpo char(3) NULL,
    OpeCli_Sel char(3) NULL,
    OpeCli_Zfr char(1) NULL,
    OpeCli_CC varchar(50) NULL,
    OpeCli_Cta char(19) NULL,
    OpeCli_CtaNom varchar(100) NULL,
    OpeCli_CtaCom char(19) NULL,
    OpeCli_CtaComNom varchar(100) NULL,
    OpeCli_TabPre char(1) NULL,
    OpeCli_Dsc decimal(18,6) NULL,
    OpeCli_Dia int NULL,
    OpeCli_LimCre decimal(18,6) NULL,
    OpeCli_Zon char(3) NULL,
    OpeCli_NomCom varchar(150) NULL,
    OpeCli_Num varchar(40) NULL,
    OpeCli_Mun varchar(100) NULL,
    OpeCli_Ema2 varchar(100) NULL,
    OpeCli_Res29 varchar(50) NULL,
    OpeCli_RegFis int NULL,
    OpeCli_ForPag int NULL,
    OpeCli_MetPag int NULL,
    OpeCli_CtaPag varchar(50) NULL,
    OpeCli_BcoSat char(3) NULL,
    OpeCli_CtaBanSat varchar(50) NULL,
    OpeCli_Res36 varchar(50) NULL,
    OpeCli_Age varchar(4) NULL,
    OpeCli_UsoCfdi int NULL,
    OpeCli_Cli char(5) NULL,
    CONSTRAINT PK_OpeCli PRIMARY KEY (OpeCli_Cve)
)
GO
-- Suppliers, same layout as the first 29 client columns (read 2 Nom, 3 Dom, 5 city, 9 and 28 e-mail).
CREATE TABLE OpePrv (
    OpePrv_Cve char(5) NOT NULL,
    OpePrv_Rfc varchar(20) NULL,
    OpePrv_Nom char(150) NULL,
    OpePrv_Dom varchar(150) NULL,
    OpePrv_Col varchar(100) NULL,
    OpePrv_Ciu char(3) NULL,
    OpePrv_Cp varchar(50) NULL,
    OpePrv_Tel varchar(50) NULL,
    OpePrv_Fax varchar(50) NULL,
    OpePrv_Ema varchar(100) NULL,
    OpePrv_Fol varchar(50) NULL,
    OpePrv_Cur varchar(20) NULL,
    OpePrv_Gpo char(3) NULL,
    OpePrv_Sel char(3) NULL,
    OpePrv_Zfr char(1) NULL,
    OpePrv_CC varchar(50) NULL,
    OpePrv_Cta char(19) NULL,
    OpePrv_CtaNom varchar(100) NULL,
    OpePrv_CtaCom char(19) NULL,
    OpePrv_CtaComNom varchar(100) NULL,
    OpePrv_TabPre char(1) NULL,
    OpePrv_Dsc decimal(18,6) NULL,
    OpePrv_Dia int NULL,
    OpePrv_LimCre decimal(18,6) NULL,
    OpePrv_Zon char(3) NULL,
    OpePrv_NomCom varchar(150) NULL,
    OpePrv_Num varchar(40) NULL,
    OpePrv_Mun varchar(100) NULL,
    OpePrv_Ema2 varchar(100) NULL,
    CONSTRAINT PK_OpePrv PRIMARY KEY (OpePrv_Cve)
)
GO
-- Products, read by position: 1 Des, 2 unit, 4/6 costs (dec), 13 vector, 14 VAT table, 19-21 price lists 0-2 (Pve, Pre, Pes,
-- as frmFac_AltaPrecios2 writes them), 24-26 the margins of those lists (dec),
-- 39 selection vector, 41/42 accounts, 45-47 commissions (dec), 48-52 SAT keys and descriptions, property account.
-- Column 2 (OpeIns_Uco) is the unit text. Positions of the named columns not read by number, and the
-- names of 6, 22-38, 40-47, 50, 51, are guessed.
CREATE TABLE OpeIns (
    OpeIns_Cve char(6) NOT NULL,
    OpeIns_Des varchar(250) NULL,
    OpeIns_Uco varchar(20) NULL,
    OpeIns_Gpo char(3) NULL,
    OpeIns_Pco decimal(18,6) NULL,
    OpeIns_Uem varchar(20) NULL,
    OpeIns_Fco decimal(18,6) NULL,
    OpeIns_Sel char(3) NULL,
    OpeIns_Tip char(1) NULL,
    OpeIns_Ped varchar(50) NULL,
    OpeIns_Emp varchar(50) NULL,
    OpeIns_Tca decimal(18,6) NULL,
    OpeIns_Fec datetime NULL,
    OpeIns_Vec varchar(250) NULL,
    OpeIns_Iva char(2) NULL,
    OpeIns_Fam char(3) NULL,
    OpeIns_Upc decimal(18,6) NULL,
    OpeIns_Pr4 decimal(18,6) NULL,
    OpeIns_Pr5 decimal(18,6) NULL,
    OpeIns_Pve decimal(18,6) NULL,
    OpeIns_Pre decimal(18,6) NULL,
    OpeIns_Pes decimal(18,6) NULL,
    OpeIns_Res22 varchar(50) NULL,
    OpeIns_Res23 varchar(50) NULL,
    OpeIns_Ut1 decimal(18,6) NULL,
    OpeIns_Ut2 decimal(18,6) NULL,
    OpeIns_Ut3 decimal(18,6) NULL,
    OpeIns_Res27 varchar(50) NULL,
    OpeIns_Res28 varchar(50) NULL,
    OpeIns_Res29 varchar(50) NULL,
    OpeIns_Res30 varchar(50) NULL,
    OpeIns_Res31 varchar(50) NULL,
    OpeIns_Res32 varchar(50) NULL,
    OpeIns_Res33 varchar(50) NULL,
    OpeIns_Res34 varchar(50) NULL,
    OpeIns_Res35 varchar(50) NULL,
    OpeIns_Res36 varchar(50) NULL,
    OpeIns_Res37 varchar(50) NULL,
    OpeIns_Res38 varchar(50) NULL,
    OpeIns_VecSel varchar(250) NULL,
    OpeIns_Res40 varchar(50) NULL,
    OpeIns_CtaCom char(19) NULL,
    OpeIns_CtaVta char(19) NULL,
    OpeIns_Res43 varchar(50) NULL,
    OpeIns_Res44 varchar(50) NULL,
    OpeIns_Cms1 decimal(18,6) NULL,
    OpeIns_Cms2 decimal(18,6) NULL,
    OpeIns_Cms3 decimal(18,6) NULL,
    OpeIns_CatSat varchar(20) NULL,
    OpeIns_UniSat varchar(20) NULL,
    OpeIns_CatSatDes varchar(250) NULL,
    OpeIns_UniSatDes varchar(250) NULL,
    OpeIns_CtaPredial varchar(50) NULL,
    CONSTRAINT PK_OpeIns PRIMARY KEY (OpeIns_Cve)
)
GO
-- Warehouses: 1 Desc, 2 account, 3 account name (names 2, 3 guessed).
CREATE TABLE OpeAlm (
    OpeAlm_Clave char(3) NOT NULL,
    OpeAlm_Desc varchar(100) NULL,
    OpeAlm_Cta char(19) NULL,
    OpeAlm_CtaNom varchar(100) NULL,
    OpeAlm_Scv char(3) NULL,
    CONSTRAINT PK_OpeAlm PRIMARY KEY (OpeAlm_Clave)
)
GO
CREATE TABLE OpeAge (
    OpeAge_Cve varchar(4) NOT NULL,
    OpeAge_Nom varchar(100) NULL,
    OpeAge_Ema varchar(100) NULL,
    CONSTRAINT PK_OpeAge PRIMARY KEY (OpeAge_Cve)
)
GO
-- VAT tables: GetDecimal(1) the rate (names 1, 2 guessed).
CREATE TABLE OpeIva (
    OpeIva_Clave char(2) NOT NULL,
    OpeIva_Por decimal(18,6) NULL,
    OpeIva_Des varchar(100) NULL,
    CONSTRAINT PK_OpeIva PRIMARY KEY (OpeIva_Clave)
)
GO
-- Groups: GetString(1) description (names 1-3 guessed).
CREATE TABLE OpeGpo (
    OpeGpo_Clave char(3) NOT NULL,
    OpeGpo_Des varchar(100) NULL,
    OpeGpo_Cta char(19) NULL,
    OpeGpo_CtaNom varchar(100) NULL,
    OpeGpo_Scv char(3) NULL,
    CONSTRAINT PK_OpeGpo PRIMARY KEY (OpeGpo_Clave)
)
GO
CREATE TABLE OpeSel (
    OpeSel_Clave char(3) NOT NULL,
    OpeSel_Des varchar(100) NULL,
    CONSTRAINT PK_OpeSel PRIMARY KEY (OpeSel_Clave)
)
GO
CREATE TABLE OpeAcc (
    OpeAcc_Clave char(3) NOT NULL,
    OpeAcc_Desc varchar(100) NULL,
    CONSTRAINT PK_OpeAcc PRIMARY KEY (OpeAcc_Clave)
)
GO
CREATE TABLE OpeAci (
    OpeAci_Clave char(3) NOT NULL,
    OpeAci_Desc varchar(100) NULL,
    CONSTRAINT PK_OpeAci PRIMARY KEY (OpeAci_Clave)
)
GO
-- Zones: 1 Des, 2 account, 3 account name, 4 VAT table, 5 e-mail (names 2-5 guessed).
CREATE TABLE OpeZon (
    OpeZon_Cve char(3) NOT NULL,
    OpeZon_Des varchar(100) NULL,
    OpeZon_Cta char(19) NULL,
    OpeZon_CtaNom varchar(100) NULL,
    OpeZon_Iva char(2) NULL,
    OpeZon_Ema varchar(100) NULL,
    OpeZon_Clave char(3) NULL,
    CONSTRAINT PK_OpeZon PRIMARY KEY (OpeZon_Cve)
)
GO
CREATE TABLE OpeCc (
    OpeCc_Cve varchar(20) NOT NULL,
    OpeCc_Nom varchar(100) NULL,
    CONSTRAINT PK_OpeCc PRIMARY KEY (OpeCc_Cve)
)
GO
-- Customs entries: INSERT ... VALUES (Ped, Fec, Adu).
CREATE TABLE OpePed (
    OpePed_Ped varchar(50) NOT NULL,
    OpePed_Fec datetime NULL,
    OpePed_Adu varchar(100) NULL,
    CONSTRAINT PK_OpePed PRIMARY KEY (OpePed_Ped)
)
GO
-- Quotations, read by position 1-23 (3 and 21 DateTime, 4-6 and 23 Decimal). DBCC CHECKIDENT(OpePre).
CREATE TABLE OpePre (
    OpePre_Con int IDENTITY(1,1) NOT NULL,
    OpePre_Cve varchar(20) NULL,
    OpePre_Num char(5) NULL,
    OpePre_Fec datetime NULL,
    OpePre_Tca decimal(18,6) NULL,
    OpePre_Piv decimal(18,6) NULL,
    OpePre_Iva decimal(18,6) NULL,
    OpePre_Mon char(1) NULL,
    OpePre_Tiv char(2) NULL,
    OpePre_Sta char(1) NULL,
    OpePre_Hoj varchar(50) NULL,
    OpePre_Ord varchar(50) NULL,
    OpePre_Age varchar(4) NULL,
    OpePre_Cc varchar(50) NULL,
    OpePre_Sfa char(1) NULL,
    OpePre_DocFac char(15) NULL,
    OpePre_FecFac datetime NULL,
    OpePre_SubFac decimal(18,6) NULL,
    OpePre_IvaFac decimal(18,6) NULL,
    OpePre_DesEsp varchar(250) NULL,
    OpePre_DesLey varchar(250) NULL,
    OpePre_FecEnt datetime NULL,
    OpePre_HorEnt varchar(20) NULL,
    OpePre_Ant decimal(18,6) NULL,
    CONSTRAINT PK_OpePre PRIMARY KEY (OpePre_Con)
)
GO
-- Quotation lines (GetDecimal(5) Sur). DBCC CHECKIDENT(OpeMpr).
CREATE TABLE OpeMpr (
    OpeMpr_Con int IDENTITY(1,1) NOT NULL,
    OpeMpr_Cve varchar(20) NULL,
    OpeMpr_Ins char(6) NULL,
    OpeMpr_Can decimal(18,6) NULL,
    OpeMpr_Uni decimal(18,6) NULL,
    OpeMpr_Sur decimal(18,6) NULL,
    OpeMpr_Iva decimal(18,6) NULL,
    OpeMpr_Txt varchar(250) NULL,
    CONSTRAINT PK_OpeMpr PRIMARY KEY (OpeMpr_Con)
)
GO
-- Supplier product keys: INSERT ... VALUES (Rfc, Cve, Ins); rows are changed and deleted by OpeTab_Con (IDENTITY).
CREATE TABLE OpeTab (
    OpeTab_Con int IDENTITY(1,1) NOT NULL,
    OpeTab_Rfc varchar(20) NULL,
    OpeTab_Cve varchar(20) NULL,
    OpeTab_Ins char(6) NULL,
    CONSTRAINT PK_OpeTab PRIMARY KEY (OpeTab_Con)
)
GO
-- INSERT ... VALUES (Clave, Zon, Sel, Cta, Nom, 0, '', ''); GetString(5)/(6) read.
CREATE TABLE OpeTrc (
    OpeTrc_Clave varchar(20) NULL,
    OpeTrc_Zon char(3) NULL,
    OpeTrc_Sel char(3) NULL,
    OpeTrc_Cta char(19) NULL,
    OpeTrc_Nom varchar(100) NULL,
    OpeTrc_Imp decimal(18,6) NULL,
    OpeTrc_Ct2 char(19) NULL,
    OpeTrc_Nc2 varchar(100) NULL
)
GO
CREATE TABLE OpeTri (
    OpeTri_Cve varchar(20) NULL,
    OpeTri_Zon char(3) NULL,
    OpeTri_Sel char(3) NULL,
    OpeTri_Cta char(19) NULL,
    OpeTri_Nom varchar(100) NULL,
    OpeTri_Imp decimal(18,6) NULL,
    OpeTri_Ct2 char(19) NULL,
    OpeTri_Nc2 varchar(100) NULL
)
GO
-- Inventory by warehouse + product key and month (00 = opening, 12 = closing).
CREATE TABLE OpeIfi (
    OpeIfi_Cve varchar(20) NOT NULL,
    OpeIfi_00 decimal(18,6) NULL,
    OpeIfi_01 decimal(18,6) NULL,
    OpeIfi_02 decimal(18,6) NULL,
    OpeIfi_03 decimal(18,6) NULL,
    OpeIfi_04 decimal(18,6) NULL,
    OpeIfi_05 decimal(18,6) NULL,
    OpeIfi_06 decimal(18,6) NULL,
    OpeIfi_07 decimal(18,6) NULL,
    OpeIfi_08 decimal(18,6) NULL,
    OpeIfi_09 decimal(18,6) NULL,
    OpeIfi_10 decimal(18,6) NULL,
    OpeIfi_11 decimal(18,6) NULL,
    OpeIfi_12 decimal(18,6) NULL,
    CONSTRAINT PK_OpeIfi PRIMARY KEY (OpeIfi_Cve)
)
GO
CREATE TABLE OpeCif (
    OpeCif_Cve varchar(20) NOT NULL,
    OpeCif_00 decimal(18,6) NULL,
    OpeCif_01 decimal(18,6) NULL,
    OpeCif_02 decimal(18,6) NULL,
    OpeCif_03 decimal(18,6) NULL,
    OpeCif_04 decimal(18,6) NULL,
    OpeCif_05 decimal(18,6) NULL,
    OpeCif_06 decimal(18,6) NULL,
    OpeCif_07 decimal(18,6) NULL,
    OpeCif_08 decimal(18,6) NULL,
    OpeCif_09 decimal(18,6) NULL,
    OpeCif_10 decimal(18,6) NULL,
    OpeCif_11 decimal(18,6) NULL,
    OpeCif_12 decimal(18,6) NULL,
    CONSTRAINT PK_OpeCif PRIMARY KEY (OpeCif_Cve)
)
GO
-- Sent e-mails: INSERT ... VALUES (Fec, '0', Cli, Nom, Ema, Asu, Msg) after the IDENTITY (names guessed).
CREATE TABLE OpeEnv (
    OpeEnv_Con int IDENTITY(1,1) NOT NULL,
    OpeEnv_Fec datetime NULL,
    OpeEnv_Sta char(1) NULL,
    OpeEnv_Cli char(5) NULL,
    OpeEnv_Nom varchar(150) NULL,
    OpeEnv_Ema varchar(250) NULL,
    OpeEnv_Asu varchar(250) NULL,
    OpeEnv_Msg text NULL,
    CONSTRAINT PK_OpeEnv PRIMARY KEY (OpeEnv_Con)
)
GO
-- Combo contents behind vwCmb (table and column names guessed from the view's aCve/aOrd/aFac/aDes).
CREATE TABLE OpeCmb (
    OpeCmb_Cve varchar(20) NULL,
    OpeCmb_Ord int NULL,
    OpeCmb_Fac varchar(20) NULL,
    OpeCmb_Des varchar(250) NULL
)
GO
-- SAT product keys behind vwCatSat (names guessed).
CREATE TABLE OpeCatSat (
    OpeCatSat_Cve varchar(20) NULL,
    OpeCatSat_Des varchar(250) NULL
)
GO
-- SAT unit keys behind vwUniSat (names guessed).
CREATE TABLE OpeUniSat (
    OpeUniSat_Cve varchar(20) NULL,
    OpeUniSat_Des varchar(250) NULL
)
GO
-- Document types behind vwTipos (names guessed).
CREATE TABLE OpeTip (
    OpeTip_Cve char(2) NULL,
    OpeTip_Des varchar(100) NULL
)
GO
-- The five item types (OpeIns_Tip): the annual reports list vwTipos in a combo, then "Todos" at index 5, and filter
-- on aTip = the combo's index, so the keys are '0' to '4' in that order.
INSERT INTO OpeTip (OpeTip_Cve, OpeTip_Des) VALUES ('0', 'Tipo 0')
GO
INSERT INTO OpeTip (OpeTip_Cve, OpeTip_Des) VALUES ('1', 'Tipo 1')
GO
INSERT INTO OpeTip (OpeTip_Cve, OpeTip_Des) VALUES ('2', 'Tipo 2')
GO
INSERT INTO OpeTip (OpeTip_Cve, OpeTip_Des) VALUES ('3', 'Tipo 3')
GO
INSERT INTO OpeTip (OpeTip_Cve, OpeTip_Des) VALUES ('4', 'Tipo 4')
GO
-- Tables the year-end close truncates (and reseeds when DBCC CHECKIDENT is run on them); no column is named by the code.
CREATE TABLE OpeAnv (
    OpeAnv_Cve varchar(30) NULL,
    OpeAnv_Ins char(6) NULL,
    OpeAnv_Can decimal(18,6) NULL
)
GO
CREATE TABLE OpeRot (
    OpeRot_Cve varchar(30) NULL,
    OpeRot_Ins char(6) NULL,
    OpeRot_Can decimal(18,6) NULL
)
GO
CREATE TABLE OpeRen (
    OpeRen_Cve varchar(30) NULL,
    OpeRen_Ins char(6) NULL,
    OpeRen_Can decimal(18,6) NULL
)
GO
CREATE TABLE OpeCon (
    OpeCon_Con int IDENTITY(1,1) NOT NULL,
    OpeCon_Cve varchar(30) NULL,
    OpeCon_Ins char(6) NULL,
    OpeCon_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeCon PRIMARY KEY (OpeCon_Con)
)
GO
CREATE TABLE OpeMco (
    OpeMco_Con int IDENTITY(1,1) NOT NULL,
    OpeMco_Cve varchar(30) NULL,
    OpeMco_Ins char(6) NULL,
    OpeMco_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeMco PRIMARY KEY (OpeMco_Con)
)
GO
CREATE TABLE OpePco (
    OpePco_Con int IDENTITY(1,1) NOT NULL,
    OpePco_Cve varchar(30) NULL,
    OpePco_Ins char(6) NULL,
    OpePco_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpePco PRIMARY KEY (OpePco_Con)
)
GO
CREATE TABLE OpeCco (
    OpeCco_Con int IDENTITY(1,1) NOT NULL,
    OpeCco_Cve varchar(30) NULL,
    OpeCco_Ins char(6) NULL,
    OpeCco_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeCco PRIMARY KEY (OpeCco_Con)
)
GO
CREATE TABLE OpeCot (
    OpeCot_Con int IDENTITY(1,1) NOT NULL,
    OpeCot_Cve varchar(30) NULL,
    OpeCot_Ins char(6) NULL,
    OpeCot_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeCot PRIMARY KEY (OpeCot_Con)
)
GO
CREATE TABLE OpeMct (
    OpeMct_Con int IDENTITY(1,1) NOT NULL,
    OpeMct_Cve varchar(30) NULL,
    OpeMct_Ins char(6) NULL,
    OpeMct_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeMct PRIMARY KEY (OpeMct_Con)
)
GO
CREATE TABLE OpeOco (
    OpeOco_Con int IDENTITY(1,1) NOT NULL,
    OpeOco_Cve varchar(30) NULL,
    OpeOco_Ins char(6) NULL,
    OpeOco_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeOco PRIMARY KEY (OpeOco_Con)
)
GO
CREATE TABLE OpeMoc (
    OpeMoc_Con int IDENTITY(1,1) NOT NULL,
    OpeMoc_Cve varchar(30) NULL,
    OpeMoc_Ins char(6) NULL,
    OpeMoc_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeMoc PRIMARY KEY (OpeMoc_Con)
)
GO
CREATE TABLE OpePdp (
    OpePdp_Con int IDENTITY(1,1) NOT NULL,
    OpePdp_Cve varchar(30) NULL,
    OpePdp_Ins char(6) NULL,
    OpePdp_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpePdp PRIMARY KEY (OpePdp_Con)
)
GO
CREATE TABLE OpeMpp (
    OpeMpp_Con int IDENTITY(1,1) NOT NULL,
    OpeMpp_Cve varchar(30) NULL,
    OpeMpp_Ins char(6) NULL,
    OpeMpp_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeMpp PRIMARY KEY (OpeMpp_Con)
)
GO
-- Combo rows read through vwCmb (kind 01 tax regime, 02 payment form, 03 payment method; the stored parameter is the
-- position in the list): the same items, in the same order, that frmFac_MenuPrincipal.7.vb (Carga_Combos) adds itself.
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 0, '601', '601 General de Ley Personas Morales')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 1, '603', '603 Personas Morales con Fines no Lucrativos')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 2, '605', '605 Sueldos y Salarios e Ingresos Asimilables a Salarios')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 3, '606', '606 Arrendamiento')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 4, '607', '607 Régimen de Enajenacion o Adquisición de Bienes')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 5, '608', '608 Demás ingresos')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 6, '609', '609 Consolidación')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 7, '610', '610 Residentes en el Extranjero sin Establecimiento Permanente en México')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 8, '611', '611 Ingresos por Dividendos (socios y accionistas)')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 9, '612', '612 Personas Físicas con Actividades Empresariales y Profesionales')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 10, '614', '614 Ingresos por intereses')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 11, '615', '615 Régimen de los ingresos por obtencion de premios')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 12, '616', '616 Sin obligaciones fiscales')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 13, '620', '620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 14, '621', '621 Incorporación Fiscal')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 15, '622', '622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 16, '623', '623 Opcional para Grupos de Sociedades')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 17, '624', '624 Coordinados')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 18, '625', '625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('01', 19, '626', '626 Régimen Simplificado de Confianza')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 0, '01', '01 Efectivo')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 1, '02', '02 Cheque nominativo')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 2, '03', '03 Transferencia electrónica de fondos')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 3, '04', '04 Tarjeta de crédito')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 4, '05', '05 Monedero electrónico')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 5, '06', '06 Dinero electrónico')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 6, '08', '08 Vales de despensa')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 7, '12', '12 Dación en pago')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 8, '13', '13 Pago por subrogación')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 9, '14', '14 Pago por consignación')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 10, '15', '15 Condonación')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 11, '17', '17 Compensación')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 12, '23', '23 Novación')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 13, '24', '24 Confusión')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 14, '25', '25 Remisión de deuda')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 15, '26', '26 Prescripción o caducidad')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 16, '27', '27 A satisfacción del acreedor')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 17, '28', '28 Tarjeta de débito')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 18, '29', '29 Tarjeta de servicios')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 19, '30', '30 Aplicacion de anticipos')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('02', 20, '99', '99 Por Definir')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('03', 0, 'PUE', 'PUE Pago en una sola exhibición')
GO
INSERT INTO OpeCmb (OpeCmb_Cve, OpeCmb_Ord, OpeCmb_Fac, OpeCmb_Des) VALUES ('03', 1, 'PPD', 'PPD Pago en parcialidades o diferido')
GO
-- ---------------------------------------------------------------- views
-- Documents: the same definition Verifica_Version drops and creates again at start.
CREATE VIEW vwDoc AS SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, OpePrv.OpePrv_Gpo AS aGpo, OpePrv.OpePrv_Sel AS aSel, OpeDoc.OpeDoc_Pol AS aPol, OpePrv.OpePrv_Cta AS aCta, OpePrv.OpePrv_CtaNom AS aNoc, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeAlm.OpeAlm_Desc AS aNalm, OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, OpeDoc.OpeDoc_FeAdu AS aFeAdu, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, OpeDoc.OpeDoc_FeSer AS aFeSer, OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, OpeDoc.OpeDoc_FeCanc AS aFeCanc, OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, 0.00 AS aSubFac, 0.00 AS aSubNc, 0.00 AS aIvaDif, 0.00 AS aTotFacNc, OpeDoc.OpeDoc_RegFis AS aRegFis, OpeDoc.OpeDoc_ForPag AS aForPag, OpeDoc.OpeDoc_MetPag AS aMetPag, OpeDoc.OpeDoc_CtaPag AS aCtaPag, OpeDoc.OpeDoc_NumSuc AS aNumSuc, OpeDoc.OpeDoc_StaRem AS aStaRem, OpeDoc.OpeDoc_StaPagRem AS aStaPagRem, OpeDoc.OpeDoc_FacPagRem AS aFacPagRem, OpeDoc.OpeDoc_FecPagRem AS aFecPagRem, OpeDoc.OpeDoc_SubTot AS aSubTot, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, OpeDoc.OpeDoc_TipFac AS aTipFac, OpeDoc.OpeDoc_Cms AS aCms, 0 AS aNumPag, 0.00 AS aSumPag, 0.00 AS aSalPag FROM OpeDoc INNER JOIN OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave LEFT OUTER JOIN OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve LEFT OUTER JOIN OpePrv ON OpeDoc.OpeDoc_Num = OpePrv.OpePrv_Cve
GO
-- Paid invoices with their receipt and client: Verifica_Version drops this view and creates it again with the
-- four columns it adds to OpeCdxPag (aTcaPag, aPagOri, aPagMon, aAplIva); this is the definition before that.
CREATE VIEW vwCdxPag AS SELECT OpeCdxPag.OpeCdxPag_Fol AS aFol, OpeCdxPag.OpeCdxPag_Fac AS aFac, OpeCdxPag.OpeCdxPag_Ser AS aSerFac, OpeCdxPag.OpeCdxPag_SalAnt AS aSalAnt, OpeCdxPag.OpeCdxPag_NumPar AS aNumPar, OpeCdxPag.OpeCdxPag_Imp AS aCdxPag, OpeCdxPag.OpeCdxPag_Cli AS aPagCli, OpeDocPag.OpeDocPag_Fec AS aFec, OpeDocPag.OpeDocPag_Cli AS aCli, OpeCli.OpeCli_Rfc AS aCliRfc, OpeCli.OpeCli_Nom AS aCliNom, OpeCli.OpeCli_Gpo AS aCliGpo, OpeCli.OpeCli_Ema AS aCliEma, OpeDocPag.OpeDocPag_Imp AS aDocPag, OpeDocPag.OpeDocPag_FecPag AS aFecPag, OpeDocPag.OpeDocPag_ForPag AS aForPag, OpeDocPag.OpeDocPag_Mon AS aMonDoc, OpeDocPag.OpeDocPag_Tca AS aTcaDoc, OpeDocPag.OpeDocPag_NumOpe AS aNumOpe, OpeDocPag.OpeDocPag_RfcEmi AS aRfcEmi, OpeDocPag.OpeDocPag_BcoEmi AS aBcoEmi, OpeDocPag.OpeDocPag_CtaEmi AS aCtaEmi, OpeDocPag.OpeDocPag_RfcRec AS aRfcRec, OpeDocPag.OpeDocPag_BcoRec AS aBcoRec, OpeDocPag.OpeDocPag_CtaRec AS aCtaRec, OpeDocPag.OpeDocPag_TipCadPag AS aTipCadPag, OpeDocPag.OpeDocPag_CerPag AS aCerPag, OpeDocPag.OpeDocPag_CadPag AS aCadPag, OpeDocPag.OpeDocPag_SelPag AS aSelPag, OpeCdxPag.OpeCdxPag_Uuid AS aUuidFac, OpeCdxPag.OpeCdxPag_Mon AS aMonFac, OpeCdxPag.OpeCdxPag_Tca AS aTcaFac, OpeCdxPag.OpeCdxPag_MetPag AS aMetPagFac, OpeDocPag.OpeDocPag_Ser AS aSerDoc, OpeCli.OpeCli_Cur AS aCurp, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCli.OpeCli_Cp AS aCp, OpeCli.OpeCli_Tel AS aTel, OpeCli.OpeCli_CC AS aCC, OpeCli.OpeCli_BcoSat AS aNumBco, OpeSatBan.OpeSatBan_Nom AS aBco, OpeCli.OpeCli_CtaBanSat AS aCta, OpeDocPag.OpeDocPag_FecCert AS aFecCert, OpeDocPag.OpeDocPag_FeNumCer AS aFeNumCer, OpeDocPag.OpeDocPag_CertSat AS aCertSat, OpeDocPag.OpeDocPag_CadOriCerSat AS aCadOriCerSat, OpeDocPag.OpeDocPag_SelloSat AS aSelloSat, OpeDocPag.OpeDocPag_FeSelDig AS aFeSelDig, OpeDocPag.OpeDocPag_Qrc AS aQrc, OpeDocPag.OpeDocPag_FeFec AS aFeFec, OpeDocPag.OpeDocPag_Uuid AS aUUid, CAST('' AS Image) AS aJpg, OpeDocPag.OpeDocPag_Des AS aDes, OpeDocPag.OpeDocPag_Pol AS aPol, OpeDocPag.OpeDocPag_strFol AS astrFol, '-' AS aBas, '-' AS aIva, '-' AS aTipFac, '-' AS aTasCuo, '-' AS aImp FROM OpeCdxPag INNER JOIN OpeDocPag ON OpeCdxPag.OpeCdxPag_Fol = OpeDocPag.OpeDocPag_Fol INNER JOIN OpeCli ON OpeCdxPag.OpeCdxPag_Cli = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeSatBan ON OpeCli.OpeCli_BcoSat = OpeSatBan.OpeSatBan_Cve
GO
-- Document lines with header, product, customs entry, cost centre and the party (the columns and joins of the
-- line query in frmFac_Facturar.10.vb, written as plain joins, and the client group aGpoCli the yearly reports filter on).
CREATE VIEW vwMov AS SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, '-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, 0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, 0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem, 0.00 AS aPorDsc, 0.00 AS aPreLis, '-' AS aDesDsc, OpeDoc.OpeDoc_Pol AS aPol, OpeDoc.OpeDoc_FeSta AS aSta, OpeDoc.OpeDoc_StaRem AS aStaRem, OpeIns.OpeIns_Fam AS aFam, OpeIns.OpeIns_Pve AS aPve, OpeIns.OpeIns_Pre AS aPre, OpeCli.OpeCli_Gpo AS aGpoCli, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aSub, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva AS aTot FROM OpeMov LEFT OUTER JOIN OpeDoc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN OpeCc ON OpeDoc.OpeDoc_Cc = OpeCc.OpeCc_Cve LEFT OUTER JOIN OpePrv ON OpeDoc.OpeDoc_Num = OpePrv.OpePrv_Cve LEFT OUTER JOIN OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve LEFT OUTER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve
GO
-- Invoice lines by product (aCve = product key: the form counts invoices and sums quantity, subtotal and VAT per product).
CREATE VIEW vwCliPorInsCdx AS SELECT OpeMov.OpeMov_Ins AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fec AS aFec, OpeMov.OpeMov_Can AS aCan, OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aSub, OpeMov.OpeMov_Iva AS aIva, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva AS aTot FROM OpeMov INNER JOIN OpeDoc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve
GO
-- Quotation lines with header, product, client and city (the columns of the line query in
-- frmFac_ConsultarPresupuestos.4.vb, as plain joins).
CREATE VIEW vwMpr AS SELECT OpeMpr.OpeMpr_Con AS aCon, OpeMpr.OpeMpr_Cve AS aCve, OpeMpr.OpeMpr_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMpr.OpeMpr_Can AS aCan, OpeMpr.OpeMpr_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMpr.OpeMpr_Uni AS aUni, OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMpr.OpeMpr_Iva AS aIva, OpePre.OpePre_Num AS aNum, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_NomCom AS aNomCom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp, OpeCli.OpeCli_Fol AS aFol, OpeCli.OpeCli_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, OpeIns.OpeIns_Tip AS aTii, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Tca AS aTca, OpePre.OpePre_Mon AS aMon, OpePre.OpePre_Sta AS aSta, OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, OpePre.OpePre_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, OpeMpr.OpeMpr_Txt AS aTxt, OpePre.OpePre_DocFac AS aFac, OpePre.OpePre_DocFac AS aDocF, OpePre.OpePre_Mon AS aMr, OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni AS aSub, OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni + OpeMpr.OpeMpr_Iva AS aTot, 0.00 AS aDeb, 0.00 AS aHab FROM OpeMpr LEFT OUTER JOIN OpePre ON OpeMpr.OpeMpr_Cve = OpePre.OpePre_Cve LEFT OUTER JOIN OpeIns ON OpeMpr.OpeMpr_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpeCli ON OpePre.OpePre_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve
GO
-- Quotations with the client name.
CREATE VIEW vwPre AS SELECT OpePre.OpePre_Cve AS aCve, OpePre.OpePre_Num AS aNum, OpeCli.OpeCli_Nom AS aNom, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Tca AS aTca, OpePre.OpePre_Mon AS aMon, OpePre.OpePre_Tiv AS aTiv, OpePre.OpePre_Sta AS aSta, OpePre.OpePre_Sfa AS aSfa, OpePre.OpePre_DocFac AS aFac, OpePre.OpePre_FecFac AS aFecFac, OpePre.OpePre_Iva AS aIva, OpePre.OpePre_SubFac AS aSub FROM OpePre LEFT OUTER JOIN OpeCli ON OpePre.OpePre_Num = OpeCli.OpeCli_Cve
GO
-- Clients with their city, state and country.
CREATE VIEW vwCli AS SELECT OpeCli.OpeCli_Cve AS aCve, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCli.OpeCli_Cp AS aCp, OpeCiu.OpeCiu_Ciu AS aCiu, OpeCiu.OpeCiu_Edo AS aEdo, OpeCiu.OpeCiu_Pai AS aPai, OpeCli.OpeCli_Ema AS aEma, OpeCli.OpeCli_NomCom AS aNoc, OpeCli.OpeCli_Gpo AS aGpo, OpeCli.OpeCli_MetPag AS aMetPag FROM OpeCli LEFT OUTER JOIN OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve
GO
-- Suppliers for the XML product table form.
CREATE VIEW vwPrv AS SELECT OpePrv.OpePrv_Cve AS aCve, OpePrv.OpePrv_Nom AS aDes, OpePrv.OpePrv_Nom AS aNom, OpePrv.OpePrv_Rfc AS aRfc, '' AS aIns, '' AS aCon, '' AS aTxt FROM OpePrv
GO
-- Products for the XML product table form.
CREATE VIEW vwIns AS SELECT OpeIns.OpeIns_Cve AS aCve, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Cve AS aIns, '' AS aRfc, '' AS aCon, '' AS aTxt FROM OpeIns
GO
-- Supplier product keys with the product description.
CREATE VIEW vwTab AS SELECT OpeTab.OpeTab_Rfc AS aRfc, OpeTab.OpeTab_Cve AS aCve, OpeTab.OpeTab_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeTab.OpeTab_Con AS aCon, '' AS aTxt FROM OpeTab LEFT OUTER JOIN OpeIns ON OpeTab.OpeTab_Ins = OpeIns.OpeIns_Cve
GO
-- Warehouses.
CREATE VIEW vwAlm AS SELECT OpeAlm.OpeAlm_Clave AS aCve, OpeAlm.OpeAlm_Desc AS aDes, OpeAlm.OpeAlm_Scv AS aScv FROM OpeAlm
GO
-- Groups.
CREATE VIEW vwGpo AS SELECT OpeGpo.OpeGpo_Clave AS aCve, OpeGpo.OpeGpo_Des AS aDes, OpeGpo.OpeGpo_Clave AS aGpo, OpeGpo.OpeGpo_Scv AS aScv FROM OpeGpo
GO
-- VAT tables.
CREATE VIEW vwIva AS SELECT OpeIva.OpeIva_Clave AS aCve, OpeIva.OpeIva_Por AS aPor, OpeIva.OpeIva_Des AS aDes FROM OpeIva
GO
-- Accounting table by zone/selection: read by position 3 (account) and 4 (account name).
CREATE VIEW vwTri AS SELECT OpeTri.OpeTri_Cve AS aCve, OpeTri.OpeTri_Zon AS aZon, OpeTri.OpeTri_Sel AS aSel, OpeTri.OpeTri_Cta AS aCta, OpeTri.OpeTri_Nom AS aNom, OpeTri.OpeTri_Imp AS aImp, OpeTri.OpeTri_Ct2 AS aCt2, OpeTri.OpeTri_Nc2 AS aNc2 FROM OpeTri
GO
-- Combo box contents by kind (aCve), in aOrd order.
CREATE VIEW vwCmb AS SELECT OpeCmb.OpeCmb_Cve AS aCve, OpeCmb.OpeCmb_Ord AS aOrd, OpeCmb.OpeCmb_Fac AS aFac, OpeCmb.OpeCmb_Des AS aDes FROM OpeCmb
GO
-- SAT product keys: GetString(1) description.
CREATE VIEW vwCatSat AS SELECT OpeCatSat.OpeCatSat_Cve AS aCve, OpeCatSat.OpeCatSat_Des AS aDes FROM OpeCatSat
GO
-- SAT unit keys: GetString(1) description.
CREATE VIEW vwUniSat AS SELECT OpeUniSat.OpeUniSat_Cve AS aCve, OpeUniSat.OpeUniSat_Des AS aDes FROM OpeUniSat
GO
-- Document types.
CREATE VIEW vwTipos AS SELECT OpeTip.OpeTip_Cve AS aCve, OpeTip.OpeTip_Des AS aDes FROM OpeTip
GO
-- Payment receipts with the client name.
CREATE VIEW vwDocPag AS SELECT OpeDocPag.OpeDocPag_Fol AS aFol, OpeDocPag.OpeDocPag_Ser AS aSer, OpeDocPag.OpeDocPag_Fec AS aFec, OpeDocPag.OpeDocPag_Cli AS aCli, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Rfc AS aCliRfc, OpeCli.OpeCli_Nom AS aCliNom, OpeDocPag.OpeDocPag_NumOpe AS aNumOpe, OpeDocPag.OpeDocPag_Imp AS aImp, OpeDocPag.OpeDocPag_FecPag AS aFecPag, OpeDocPag.OpeDocPag_ForPag AS aForPag, OpeDocPag.OpeDocPag_Mon AS aMon, OpeDocPag.OpeDocPag_Tca AS aTca, OpeDocPag.OpeDocPag_Uuid AS aUuid, OpeDocPag.OpeDocPag_Pol AS aPol, OpeDocPag.OpeDocPag_strFol AS astrFol FROM OpeDocPag LEFT OUTER JOIN OpeCli ON OpeDocPag.OpeDocPag_Cli = OpeCli.OpeCli_Cve
GO
-- Payment forms for frmFac_ConPag, where the user spreads an amount over them (aImp); source guessed: the payment-form combo rows.
CREATE VIEW vwCbc AS SELECT OpeCmb.OpeCmb_Fac AS aCve, OpeCmb.OpeCmb_Des AS aDes, 0.00 AS aImp FROM OpeCmb WHERE OpeCmb.OpeCmb_Cve = '02'
GO
-- Electronic documents with their cancellation month (the columns of the document query in
-- frmFac_ReimprimeFactura.6.vb; the monthly report selects WHERE aMesCanc = month).
CREATE VIEW vwFeFacCanc AS SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Num AS aCli, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, OpeDoc.OpeDoc_FeSer AS aSer, OpeDoc.OpeDoc_Fac AS aFol, OpeDoc.OpeDoc_Fec AS aFecDoc, OpeDoc.OpeDoc_FeNumCer AS aNumCer, OpeDoc.OpeDoc_FeNumApr AS aNumApr, OpeDoc.OpeDoc_FeAnoApr AS aAnoApr, OpeDoc.OpeDoc_FeFec AS aFecExp, OpeDoc.OpeDoc_FeImp AS aImp, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_FeImp + OpeDoc.OpeDoc_Iva AS aTot, OpeDoc.OpeDoc_FeSta AS aSta, 'I' AS aIet, OpeDoc.OpeDoc_FePed AS aPedImp, OpeDoc.OpeDoc_FeFei AS aFecImp, OpeDoc.OpeDoc_FeAdu AS aAduImp, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_FeCanc AS aFecCanc, MONTH(OpeDoc.OpeDoc_FeCanc) AS aMesCanc FROM OpeDoc INNER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve
GO
-- Products of a group (aGpo) as invoice lines to be filled (quantities start at zero).
-- Groupings (Altas > Agrupaciones, frmFac_AltaAgrupaciones): the items and quantities of a group, which
-- Facturar adds to an invoice through vwStk.
CREATE TABLE OpeAgr (
    OpeAgr_Gpo char(3) NOT NULL,
    OpeAgr_Ins char(6) NOT NULL,
    OpeAgr_Can decimal(18,6) NULL,
    CONSTRAINT PK_OpeAgr PRIMARY KEY (OpeAgr_Gpo, OpeAgr_Ins)
)
GO
CREATE VIEW vwStk AS SELECT OpeAgr.OpeAgr_Gpo AS aGpo, OpeIns.OpeIns_Cve AS aCve, OpeIns.OpeIns_Cve AS aIns, OpeIns.OpeIns_Des AS aTxt, OpeIns.OpeIns_Des AS aNomFis, OpeIns.OpeIns_Pre AS aUni, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Iva AS aTiv, OpeIns.OpeIns_Tca AS aTca, OpeIns.OpeIns_Pes AS aPes, OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeIns.OpeIns_Tip AS aSta, OpeAgr.OpeAgr_Can AS aCan, 0.00 AS aIva, OpeAgr.OpeAgr_Can * OpeIns.OpeIns_Pre AS aExt FROM OpeAgr INNER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeAgr.OpeAgr_Ins
GO
-- Opening physical inventory by warehouse + product key (the forms read column Ini; the year-end close
-- moves OpeIfi_12 of the old year into OpeIfi_00 of the new one).
CREATE VIEW vwIfi2 AS SELECT OpeIfi.OpeIfi_Cve AS aCve, OpeIfi.OpeIfi_00 AS Ini FROM OpeIfi
GO
-- Yearly report grids: one row per classification, product, client, group or agent; the form fills the months.
CREATE VIEW vwComTip AS SELECT OpeTip.OpeTip_Cve AS aCve, OpeTip.OpeTip_Des AS aDes, OpeTip.OpeTip_Cve AS aTip, 0.00 AS aUco, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS aTot, 0.00 AS aPrm, 0.00 AS aExi, 0.00 AS aSug, 0.00 AS aSic, 0.00 AS aCan, 0.00 AS aExt, '-' AS aSta FROM OpeTip
GO
CREATE VIEW vwComSug AS SELECT OpeIns.OpeIns_Cve AS aCve, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, OpeIns.OpeIns_Tip AS aTip, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS aTot, 0.00 AS aPrm, 0.00 AS aExi, 0.00 AS aSug, 0.00 AS aSic, 0.00 AS aCan, 0.00 AS aExt, '-' AS aSta FROM OpeIns
GO
CREATE VIEW vwFacCli AS SELECT OpeCli.OpeCli_Cve AS aCve, OpeCli.OpeCli_Nom AS aDes, 0.00 AS aUco, OpeCli.OpeCli_Gpo AS aGpo, OpeCli.OpeCli_Sel AS aSel, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS aTot, 0.00 AS aPrm, 0.00 AS aExi, 0.00 AS aSug, 0.00 AS aSic, 0.00 AS aCan, 0.00 AS aExt, '-' AS aSta FROM OpeCli
GO
CREATE VIEW vwComGpo AS SELECT OpeGpo.OpeGpo_Clave AS aCve, OpeGpo.OpeGpo_Des AS aDes, 0.00 AS aUco, OpeGpo.OpeGpo_Clave AS aGpo, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS aTot, 0.00 AS aPrm, 0.00 AS aExi, 0.00 AS aSug, 0.00 AS aSic, 0.00 AS aCan, 0.00 AS aExt, '-' AS aSta FROM OpeGpo
GO
CREATE VIEW vwAnuAge AS SELECT OpeAge.OpeAge_Cve AS aCve, OpeAge.OpeAge_Nom AS aDes, 0.00 AS aUco, '' AS aGpo, '' AS aSel, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS aTot, 0.00 AS aPrm, 0.00 AS aExi, 0.00 AS aSug, 0.00 AS aSic, 0.00 AS aCan, 0.00 AS aExt, '-' AS aSta FROM OpeAge
GO
-- Documents with the client's group and the agent's name.
CREATE VIEW vwDocCli AS SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Fec AS aFec, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Gpo AS aGpo, OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_SubTot AS aSub, 0.00 AS aTot FROM OpeDoc LEFT OUTER JOIN OpeCli ON OpeDoc.OpeDoc_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve
GO
-- Security logs of each module, emptied by the year-end close through the BDOpe connection.
-- Truncated and reseeded (DBCC CHECKIDENT) by the year-end close; columns as SegSeguridad (guessed).
CREATE TABLE AnrSeguridad (
    AnrSeguridad_Con int IDENTITY(1,1) NOT NULL,
    AnrSeguridad_Fecha datetime NULL,
    AnrSeguridad_ClaveUsuario varchar(10) NULL,
    AnrSeguridad_NombreUsuario varchar(60) NULL,
    AnrSeguridad_Tipo varchar(20) NULL,
    AnrSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_AnrSeguridad PRIMARY KEY (AnrSeguridad_Con)
)
GO
CREATE TABLE ComSeguridad (
    ComSeguridad_Con int IDENTITY(1,1) NOT NULL,
    ComSeguridad_Fecha datetime NULL,
    ComSeguridad_ClaveUsuario varchar(10) NULL,
    ComSeguridad_NombreUsuario varchar(60) NULL,
    ComSeguridad_Tipo varchar(20) NULL,
    ComSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_ComSeguridad PRIMARY KEY (ComSeguridad_Con)
)
GO
CREATE TABLE FacSeguridad (
    FacSeguridad_Con int IDENTITY(1,1) NOT NULL,
    FacSeguridad_Fecha datetime NULL,
    FacSeguridad_ClaveUsuario varchar(10) NULL,
    FacSeguridad_NombreUsuario varchar(60) NULL,
    FacSeguridad_Tipo varchar(20) NULL,
    FacSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_FacSeguridad PRIMARY KEY (FacSeguridad_Con)
)
GO
CREATE TABLE IarSeguridad (
    IarSeguridad_Con int IDENTITY(1,1) NOT NULL,
    IarSeguridad_Fecha datetime NULL,
    IarSeguridad_ClaveUsuario varchar(10) NULL,
    IarSeguridad_NombreUsuario varchar(60) NULL,
    IarSeguridad_Tipo varchar(20) NULL,
    IarSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_IarSeguridad PRIMARY KEY (IarSeguridad_Con)
)
GO
CREATE TABLE OrdSeguridad (
    OrdSeguridad_Con int IDENTITY(1,1) NOT NULL,
    OrdSeguridad_Fecha datetime NULL,
    OrdSeguridad_ClaveUsuario varchar(10) NULL,
    OrdSeguridad_NombreUsuario varchar(60) NULL,
    OrdSeguridad_Tipo varchar(20) NULL,
    OrdSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_OrdSeguridad PRIMARY KEY (OrdSeguridad_Con)
)
GO
CREATE TABLE PdpSeguridad (
    PdpSeguridad_Con int IDENTITY(1,1) NOT NULL,
    PdpSeguridad_Fecha datetime NULL,
    PdpSeguridad_ClaveUsuario varchar(10) NULL,
    PdpSeguridad_NombreUsuario varchar(60) NULL,
    PdpSeguridad_Tipo varchar(20) NULL,
    PdpSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_PdpSeguridad PRIMARY KEY (PdpSeguridad_Con)
)
GO
CREATE TABLE PreSeguridad (
    PreSeguridad_Con int IDENTITY(1,1) NOT NULL,
    PreSeguridad_Fecha datetime NULL,
    PreSeguridad_ClaveUsuario varchar(10) NULL,
    PreSeguridad_NombreUsuario varchar(60) NULL,
    PreSeguridad_Tipo varchar(20) NULL,
    PreSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_PreSeguridad PRIMARY KEY (PreSeguridad_Con)
)
GO
CREATE TABLE PruSeguridad (
    PruSeguridad_Con int IDENTITY(1,1) NOT NULL,
    PruSeguridad_Fecha datetime NULL,
    PruSeguridad_ClaveUsuario varchar(10) NULL,
    PruSeguridad_NombreUsuario varchar(60) NULL,
    PruSeguridad_Tipo varchar(20) NULL,
    PruSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_PruSeguridad PRIMARY KEY (PruSeguridad_Con)
)
GO
CREATE TABLE InvSeguridad (
    InvSeguridad_Con int IDENTITY(1,1) NOT NULL,
    InvSeguridad_Fecha datetime NULL,
    InvSeguridad_ClaveUsuario varchar(10) NULL,
    InvSeguridad_NombreUsuario varchar(60) NULL,
    InvSeguridad_Tipo varchar(20) NULL,
    InvSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_InvSeguridad PRIMARY KEY (InvSeguridad_Con)
)
GO
-- Stored procedures the program runs (EXEC sp_... strings). The sales summaries add up the lines (OpeMov)
-- of the documents of types @tip1/@tip2 (NULL: none) dated @fec1 to @fec2: aSub quantity x price, aIva, aTot.
GO
-- Next invoice folio: counts it in OpeFol and returns it.
CREATE PROCEDURE sp_FolioFac AS
BEGIN
    UPDATE OpeFol SET OpeFol_FolFac = ISNULL(OpeFol_FolFac, 0) + 1 WHERE OpeFol_Cve = '0001'
    SELECT OpeFol_FolFac FROM OpeFol WHERE OpeFol_Cve = '0001'
END
GO
-- Next credit note folio: counts it in OpeFol and returns it.
CREATE PROCEDURE sp_FolioNot AS
BEGIN
    UPDATE OpeFol SET OpeFol_FolNcr = ISNULL(OpeFol_FolNcr, 0) + 1 WHERE OpeFol_Cve = '0001'
    SELECT OpeFol_FolNcr FROM OpeFol WHERE OpeFol_Cve = '0001'
END
GO
-- Next ticket folio: counts it in OpeFol and returns it.
CREATE PROCEDURE sp_FolioTkt AS
BEGIN
    UPDATE OpeFol SET OpeFol_FolTkt = ISNULL(OpeFol_FolTkt, 0) + 1 WHERE OpeFol_Cve = '0001'
    SELECT OpeFol_FolTkt FROM OpeFol WHERE OpeFol_Cve = '0001'
END
GO
-- Next payment receipt folio: counts it in OpeFol and returns it.
CREATE PROCEDURE sp_FolioRecPag AS
BEGIN
    UPDATE OpeFol SET OpeFol_FolPag = ISNULL(OpeFol_FolPag, 0) + 1 WHERE OpeFol_Cve = '0001'
    SELECT OpeFol_FolPag FROM OpeFol WHERE OpeFol_Cve = '0001'
END
GO
-- Sales per client (aNum, aNom, aFac documents, aSub, aIva, aTot), by key
CREATE PROCEDURE sp_ComPrvRes @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Num ORDER BY aNum
END
GO
-- Sales per client (aNum, aNom, aFac documents, aSub, aIva, aTot), by name
CREATE PROCEDURE sp_ComPrvRes2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Num ORDER BY aNom, aNum
END
GO
-- Sales per client (aNum, aNom, aFac documents, aSub, aIva, aTot), by key, items of group @gpo only
CREATE PROCEDURE sp_FacCliRes3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Num ORDER BY aNum
END
GO
-- Sales per client (aNum, aNom, aFac documents, aSub, aIva, aTot), by name, items of group @gpo only
CREATE PROCEDURE sp_FacCliRes4 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Num ORDER BY aNom, aNum
END
GO
-- Sales per date (aFec, aFac documents, aSub, aIva, aTot).
CREATE PROCEDURE sp_ComFecRes @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Fec AS aFec, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Fec ORDER BY aFec
END
GO
-- Sales per document (aFac, aFec, aTip, aNum, aNom, aSub, aIva, aTot).
CREATE PROCEDURE sp_ComFacRes @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Cve, OpeDoc.OpeDoc_Fac, OpeDoc.OpeDoc_Fec, OpeDoc.OpeDoc_Tip, OpeDoc.OpeDoc_Num, OpeDoc.OpeDoc_Nom ORDER BY aFac
END
GO
-- Sales per item (aIns, aDes, aUco, aCan, aSub, aIva, aTot) of types @tip1/@tip2/@tip3, by key
CREATE PROCEDURE sp_ComInsRes @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @tip3 char(1) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2 OR OpeDoc.OpeDoc_Tip = @tip3)
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeIns.OpeIns_Uco ORDER BY aIns
END
GO
-- Sales per item (aIns, aDes, aUco, aCan, aSub, aIva, aTot) of types @tip1/@tip2/@tip3, by description
CREATE PROCEDURE sp_ComInsRes2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @tip3 char(1) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2 OR OpeDoc.OpeDoc_Tip = @tip3)
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeIns.OpeIns_Uco ORDER BY aDes, aIns
END
GO
-- Sales per item (aIns, aDes, aUco, aCan, aSub, aIva, aTot) of types @tip1/@tip2/@tip3, by key, items of group @gpo only
CREATE PROCEDURE sp_ComInsRes3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @tip3 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2 OR OpeDoc.OpeDoc_Tip = @tip3) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeIns.OpeIns_Uco ORDER BY aIns
END
GO
-- Sales per item (aIns, aDes, aUco, aCan, aSub, aIva, aTot) of types @tip1/@tip2/@tip3, by description, items of group @gpo only
CREATE PROCEDURE sp_ComInsRes4 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @tip3 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUco, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2 OR OpeDoc.OpeDoc_Tip = @tip3) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeIns.OpeIns_Uco ORDER BY aDes, aIns
END
GO
-- Clients per item (aCve item key + client key, aIns, aDes, aNum, aNom, aFac, aCan, aSub, aUni, aIva, aTot), by key
CREATE PROCEDURE sp_CliPorIns @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins + OpeDoc.OpeDoc_Num AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeDoc.OpeDoc_Num ORDER BY aIns, aNum
END
GO
-- Clients per item (aCve item key + client key, aIns, aDes, aNum, aNom, aFac, aCan, aSub, aUni, aIva, aTot), by name
CREATE PROCEDURE sp_CliPorIns2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins + OpeDoc.OpeDoc_Num AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeDoc.OpeDoc_Num ORDER BY aDes, aNom
END
GO
-- Clients per item (aCve item key + client key, aIns, aDes, aNum, aNom, aFac, aCan, aSub, aUni, aIva, aTot), by key, items of group @gpo only
CREATE PROCEDURE sp_CliPorIns3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins + OpeDoc.OpeDoc_Num AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeDoc.OpeDoc_Num ORDER BY aIns, aNum
END
GO
-- Clients per item (aCve item key + client key, aIns, aDes, aNum, aNom, aFac, aCan, aSub, aUni, aIva, aTot), by name, items of group @gpo only
CREATE PROCEDURE sp_CliPorIns4 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeMov.OpeMov_Ins + OpeDoc.OpeDoc_Num AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des, OpeDoc.OpeDoc_Num ORDER BY aDes, aNom
END
GO
-- Items per client (aCve client key + item key, aNum, aNom, aIns, aDes, aFac, aCan, aSub, aUni, aIva, aTot), by key
CREATE PROCEDURE sp_InsPorCli @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num + OpeMov.OpeMov_Ins AS aCve, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Num, OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des ORDER BY aNum, aIns
END
GO
-- Items per client (aCve client key + item key, aNum, aNom, aIns, aDes, aFac, aCan, aSub, aUni, aIva, aTot), by name
CREATE PROCEDURE sp_InsPorCli2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num + OpeMov.OpeMov_Ins AS aCve, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Num, OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des ORDER BY aNom, aDes
END
GO
-- Items per client (aCve client key + item key, aNum, aNom, aIns, aDes, aFac, aCan, aSub, aUni, aIva, aTot), by key, items of group @gpo only
CREATE PROCEDURE sp_InsPorCli3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num + OpeMov.OpeMov_Ins AS aCve, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Num, OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des ORDER BY aNum, aIns
END
GO
-- Items per client (aCve client key + item key, aNum, aNom, aIns, aDes, aFac, aCan, aSub, aUni, aIva, aTot), by name, items of group @gpo only
CREATE PROCEDURE sp_InsPorCli4x @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Num + OpeMov.OpeMov_Ins AS aCve, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) / NULLIF(SUM(OpeMov.OpeMov_Can), 0) AS aUni, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Num, OpeMov.OpeMov_Ins, OpeIns.OpeIns_Des ORDER BY aNom, aDes
END
GO
-- Sales per item group (aGpo, aDes, aCan, aSub, aIva, aTot), documents by issue date.
CREATE PROCEDURE sp_ComPorGpo @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeIns.OpeIns_Gpo AS aGpo, OpeGpo.OpeGpo_Des AS aDes, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeGpo ON OpeGpo.OpeGpo_Clave = OpeIns.OpeIns_Gpo
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeIns.OpeIns_Gpo, OpeGpo.OpeGpo_Des ORDER BY aGpo
END
GO
-- Sales per item group (aGpo, aDes, aCan, aSub, aIva, aTot), documents by capture date.
CREATE PROCEDURE sp_ComPorGpo2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeIns.OpeIns_Gpo AS aGpo, OpeGpo.OpeGpo_Des AS aDes, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeGpo ON OpeGpo.OpeGpo_Clave = OpeIns.OpeIns_Gpo
        WHERE OpeDoc.OpeDoc_FecPagRem >= @fec1 AND OpeDoc.OpeDoc_FecPagRem <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeIns.OpeIns_Gpo, OpeGpo.OpeGpo_Des ORDER BY aGpo
END
GO
-- Sales per item group (aGpo, aDes, aCan, aSub, aIva, aTot), documents by due date.
CREATE PROCEDURE sp_ComPorGpo3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeIns.OpeIns_Gpo AS aGpo, OpeGpo.OpeGpo_Des AS aDes, SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeGpo ON OpeGpo.OpeGpo_Clave = OpeIns.OpeIns_Gpo
        WHERE OpeDoc.OpeDoc_Fei >= @fec1 AND OpeDoc.OpeDoc_Fei <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeIns.OpeIns_Gpo, OpeGpo.OpeGpo_Des ORDER BY aGpo
END
GO
-- Sales per document type (aTip, aDes, aFac documents, aSub, aIva, aTot), documents by issue date.
CREATE PROCEDURE sp_ComPorTip @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Tip AS aTip, OpeTip.OpeTip_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeTip ON OpeTip.OpeTip_Cve = OpeDoc.OpeDoc_Tip
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Tip, OpeTip.OpeTip_Des ORDER BY aTip
END
GO
-- Sales per document type (aTip, aDes, aFac documents, aSub, aIva, aTot), documents by capture date.
CREATE PROCEDURE sp_ComPorTip2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Tip AS aTip, OpeTip.OpeTip_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeTip ON OpeTip.OpeTip_Cve = OpeDoc.OpeDoc_Tip
        WHERE OpeDoc.OpeDoc_FecPagRem >= @fec1 AND OpeDoc.OpeDoc_FecPagRem <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Tip, OpeTip.OpeTip_Des ORDER BY aTip
END
GO
-- Sales per document type (aTip, aDes, aFac documents, aSub, aIva, aTot), documents by due date.
CREATE PROCEDURE sp_ComPorTip3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Tip AS aTip, OpeTip.OpeTip_Des AS aDes, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeTip ON OpeTip.OpeTip_Cve = OpeDoc.OpeDoc_Tip
        WHERE OpeDoc.OpeDoc_Fei >= @fec1 AND OpeDoc.OpeDoc_Fei <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Tip, OpeTip.OpeTip_Des ORDER BY aTip
END
GO
-- Sales per VAT type of the items (aTiv, aDes, aPor, aSub, aIva, aTot).
CREATE PROCEDURE sp_ComPorIva @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeIns.OpeIns_Iva AS aTiv, OpeIva.OpeIva_Des AS aDes, OpeIva.OpeIva_Por AS aPor, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeIva ON OpeIva.OpeIva_Clave = OpeIns.OpeIns_Iva
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeIns.OpeIns_Iva, OpeIva.OpeIva_Des, OpeIva.OpeIva_Por ORDER BY aTiv
END
GO
-- Sales per agent (aAge, aNag, aFac documents, aSub, aIva, aTot), by key
CREATE PROCEDURE sp_ComAgeRes @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom ORDER BY aAge
END
GO
-- Sales per agent (aAge, aNag, aFac documents, aSub, aIva, aTot), by name
CREATE PROCEDURE sp_ComAgeRes2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom ORDER BY aNag, aAge
END
GO
-- Sales per agent (aAge, aNag, aFac documents, aSub, aIva, aTot), by key, items of group @gpo only
CREATE PROCEDURE sp_ComAgeRes3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom ORDER BY aAge
END
GO
-- Sales per agent (aAge, aNag, aFac documents, aSub, aIva, aTot), by name, items of group @gpo only
CREATE PROCEDURE sp_ComAgeRes4 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom ORDER BY aNag, aAge
END
GO
-- Clients per agent (aAge, aNag, aNum, aNom, aFac documents, aSub, aIva, aTot), by key
CREATE PROCEDURE sp_CliPorAge @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom, OpeDoc.OpeDoc_Num ORDER BY aAge, aNum
END
GO
-- Clients per agent (aAge, aNag, aNum, aNom, aFac documents, aSub, aIva, aTot), by name
CREATE PROCEDURE sp_CliPorAge2 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom, OpeDoc.OpeDoc_Num ORDER BY aNag, aNom
END
GO
-- Clients per agent (aAge, aNag, aNum, aNom, aFac documents, aSub, aIva, aTot), by key, items of group @gpo only
CREATE PROCEDURE sp_CliPorAge3 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom, OpeDoc.OpeDoc_Num ORDER BY aAge, aNum
END
GO
-- Clients per agent (aAge, aNag, aNum, aNom, aFac documents, aSub, aIva, aTot), by name, items of group @gpo only
CREATE PROCEDURE sp_CliPorAge4 @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @gpo char(3) AS
BEGIN
    SELECT OpeDoc.OpeDoc_Age AS aAge, OpeAge.OpeAge_Nom AS aNag, OpeDoc.OpeDoc_Num AS aNum, MAX(OpeDoc.OpeDoc_Nom) AS aNom, COUNT(DISTINCT OpeDoc.OpeDoc_Cve) AS aFac, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aSub, SUM(OpeMov.OpeMov_Iva) AS aIva, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni + OpeMov.OpeMov_Iva) AS aTot
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins LEFT OUTER JOIN OpeAge ON OpeAge.OpeAge_Cve = OpeDoc.OpeDoc_Age
        WHERE OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2) AND OpeIns.OpeIns_Gpo = @gpo
        GROUP BY OpeDoc.OpeDoc_Age, OpeAge.OpeAge_Nom, OpeDoc.OpeDoc_Num ORDER BY aNag, aNom
END
GO
-- Sales of the items of type (classification, OpeTip) @cve in month @mes, documents of types @tip1/@tip2: one row (aCan, aExt), none without sales.
CREATE PROCEDURE sp_VtaTipMes @tip1 char(1), @tip2 char(1), @cve char(2), @mes int AS
BEGIN
    SELECT SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aExt
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeIns.OpeIns_Tip = @cve AND MONTH(OpeDoc.OpeDoc_Fec) = @mes AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeIns.OpeIns_Tip
END
GO
-- Sales of item @cve in month @mes, documents of types @tip1/@tip2: one row (aCan, aExt), none without sales.
CREATE PROCEDURE sp_VtaInsMes @tip1 char(1), @tip2 char(1), @cve char(6), @mes int AS
BEGIN
    SELECT SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aExt
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeMov.OpeMov_Ins = @cve AND MONTH(OpeDoc.OpeDoc_Fec) = @mes AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeMov.OpeMov_Ins
END
GO
-- Sales of item group @cve in month @mes, documents of types @tip1/@tip2: one row (aCan, aExt), none without sales.
CREATE PROCEDURE sp_VtaGpoMes @tip1 char(1), @tip2 char(1), @cve char(3), @mes int AS
BEGIN
    SELECT SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aExt
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeIns.OpeIns_Gpo = @cve AND MONTH(OpeDoc.OpeDoc_Fec) = @mes AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeIns.OpeIns_Gpo
END
GO
-- Sales of agent @cve in month @mes, documents of types @tip1/@tip2: one row (aCan, aExt), none without sales.
CREATE PROCEDURE sp_VtaAgeMes @tip1 char(1), @tip2 char(1), @cve varchar(4), @mes int AS
BEGIN
    SELECT SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aExt
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Age = @cve AND MONTH(OpeDoc.OpeDoc_Fec) = @mes AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeDoc.OpeDoc_Age
END
GO
-- Sales to client @cve in month @mes, documents of type @tip: one row (aCan, aExt), none without sales.
CREATE PROCEDURE sp_CompraMesPrv @tip char(1), @cve char(5), @mes int AS
BEGIN
    SELECT SUM(OpeMov.OpeMov_Can) AS aCan, SUM(OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni) AS aExt
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpeIns ON OpeIns.OpeIns_Cve = OpeMov.OpeMov_Ins
        WHERE OpeDoc.OpeDoc_Num = @cve AND MONTH(OpeDoc.OpeDoc_Fec) = @mes AND OpeDoc.OpeDoc_Tip = @tip
        GROUP BY OpeDoc.OpeDoc_Num
END
GO
-- Lowest unit cost of item @cve in the range (aTot) and the date of the document (aFec).
CREATE PROCEDURE sp_CamEnCtoMin @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @cve char(6) AS
BEGIN
    SELECT TOP 1 OpeMov.OpeMov_Cto AS aTot, OpeDoc.OpeDoc_Fec AS aFec
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve
        WHERE OpeMov.OpeMov_Ins = @cve AND OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        ORDER BY OpeMov.OpeMov_Cto, OpeDoc.OpeDoc_Fec
END
GO
-- Highest unit cost of item @cve in the range (aTot) and the date of the document (aFec).
CREATE PROCEDURE sp_CamEnCtoMax @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @cve char(6) AS
BEGIN
    SELECT TOP 1 OpeMov.OpeMov_Cto AS aTot, OpeDoc.OpeDoc_Fec AS aFec
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve
        WHERE OpeMov.OpeMov_Ins = @cve AND OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        ORDER BY OpeMov.OpeMov_Cto DESC, OpeDoc.OpeDoc_Fec DESC
END
GO
-- The last two unit costs of item @cve in the range (aTot), latest first, each with the last date it was used (aFec).
CREATE PROCEDURE sp_UltCamEnCto @fec1 datetime, @fec2 datetime, @tip1 char(1), @tip2 char(1), @cve char(6) AS
BEGIN
    SELECT TOP 2 OpeMov.OpeMov_Cto AS aTot, MAX(OpeDoc.OpeDoc_Fec) AS aFec
        FROM OpeDoc INNER JOIN OpeMov ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve
        WHERE OpeMov.OpeMov_Ins = @cve AND OpeDoc.OpeDoc_Fec >= @fec1 AND OpeDoc.OpeDoc_Fec <= @fec2 AND (OpeDoc.OpeDoc_Tip = @tip1 OR OpeDoc.OpeDoc_Tip = @tip2)
        GROUP BY OpeMov.OpeMov_Cto ORDER BY MAX(OpeDoc.OpeDoc_Fec) DESC
END
GO
