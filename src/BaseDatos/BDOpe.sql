-- Base: BDOpe_{licencia}_{ano}
-- PostgreSQL dialect. Operations database of one licence and year: suppliers and their catalogs.
-- Column order matters: the program inserts without column lists and reads SELECT * by position.

CREATE TABLE OpeCiu (
    OpeCiu_Cve varchar(3) PRIMARY KEY,
    OpeCiu_Ciu varchar(40),
    OpeCiu_Edo varchar(40),
    OpeCiu_Pai varchar(40)
);

-- 2 and 3 are written by frmDot_AltaGrupo as an insumo key and a quantity; 4 is the cost-of-sales flag.
CREATE TABLE OpeGpo (
    OpeGpo_Clave varchar(3) PRIMARY KEY,
    OpeGpo_Desc varchar(80),
    OpeGpo_Ins varchar(20),
    OpeGpo_Can numeric(18,6),
    OpeGpo_Scv varchar(1)
);

CREATE TABLE OpeZon (
    OpeZon_Cve varchar(3) PRIMARY KEY,
    OpeZon_Des varchar(80),
    OpeZon_Cta varchar(19),
    OpeZon_Nom varchar(100)
);

CREATE TABLE OpeSel (
    OpeSel_Clave varchar(4) PRIMARY KEY,
    OpeSel_Desc varchar(80)
);

CREATE TABLE OpeSatBan (
    OpeSatBan_Cve varchar(3) PRIMARY KEY,
    OpeSatBan_Nom varchar(80)
);

-- 34 columns in the order of the INSERT in frmDot_AltaProv.Procesos.vb; 24 is read with GetInt32, 25 with GetDecimal.
CREATE TABLE OpePrv (
    OpePrv_Cve varchar(5) PRIMARY KEY,
    OpePrv_Rfc varchar(15),
    OpePrv_Nom varchar(100),
    OpePrv_Dom varchar(80),
    OpePrv_Col varchar(80),
    OpePrv_Ciu varchar(3),
    OpePrv_Cp varchar(5),
    OpePrv_Tel varchar(24),
    OpePrv_Fax varchar(24),
    OpePrv_Ema varchar(80),
    OpePrv_Fol varchar(10),
    OpePrv_Cur varchar(20),
    OpePrv_Gpo varchar(3),
    OpePrv_Sel varchar(100),
    OpePrv_Tte varchar(2),
    OpePrv_Top varchar(2),
    OpePrv_Cta varchar(19),
    OpePrv_CtaNom varchar(100),
    OpePrv_Ct2 varchar(19),
    OpePrv_Ct2Nom varchar(100),
    OpePrv_Zon varchar(3),
    OpePrv_NomCom varchar(100),
    OpePrv_TabPre varchar(2),
    OpePrv_Dsc numeric(18,2),
    OpePrv_Dia integer,
    OpePrv_Cre numeric(18,2),
    OpePrv_Pai varchar(3),
    OpePrv_Nac varchar(30),
    OpePrv_CC varchar(80),
    OpePrv_BcoSat varchar(3),
    OpePrv_CtaBanSat varchar(20),
    OpePrv_Aux varchar(20),
    OpePrv_Ct3 varchar(19),
    OpePrv_Ct3Nom varchar(100)
);

-- Parameter row '0001'; column 7 (0-based) is the operating month, read with GetString.
CREATE TABLE OpePrm (
    OpePrm_Cve varchar(4) PRIMARY KEY,
    OpePrm_Emp varchar(100),
    OpePrm_Rfc varchar(15),
    OpePrm_Dom varchar(80),
    OpePrm_Col varchar(80),
    OpePrm_Ciu varchar(40),
    OpePrm_Ano varchar(4),
    OpePrm_Per varchar(2)
);

-- Only looked up by zone before a zone is deleted.
CREATE TABLE OpeCli (
    OpeCli_Cve varchar(5) PRIMARY KEY,
    OpeCli_Nom varchar(100),
    OpeCli_Zon varchar(3)
);

CREATE TABLE OpeTri (
    OpeTri_Cve varchar(5) PRIMARY KEY,
    OpeTri_Des varchar(80),
    OpeTri_Zon varchar(3),
    OpeTri_Cta varchar(19)
);

-- Insumos (Tip 'I'), basicos ('B') and recetas ('R') by group; backs vwIns, vwBas and vwRec.
CREATE TABLE OpeStk (
    OpeStk_Cve varchar(20) PRIMARY KEY,
    OpeStk_Tip varchar(1),
    OpeStk_Nom varchar(100),
    OpeStk_Gpo varchar(3),
    OpeStk_Sel varchar(100),
    OpeStk_Img varchar(100)
);

-- Supplier invoices of the operations modules; backs vwMov (a supplier with rows here is not deleted).
CREATE TABLE OpeFacturas (
    OpeFacturas_Ope varchar(5),
    OpeFacturas_Doc varchar(30),
    OpeFacturas_Fec timestamp,
    OpeFacturas_Imp numeric(18,2)
);

CREATE VIEW vwCiu AS
SELECT OpeCiu_Cve AS aCve, OpeCiu_Ciu AS aCiu, OpeCiu_Edo AS aEdo, OpeCiu_Pai AS aPai FROM OpeCiu ORDER BY 1;

CREATE VIEW vwGpo AS
SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes, OpeGpo_Scv AS aScv FROM OpeGpo ORDER BY 1;

CREATE VIEW vwZon AS
SELECT OpeZon_Cve AS aCve, OpeZon_Des AS aDes, OpeZon_Cta AS aCta, OpeZon_Nom AS aNom FROM OpeZon ORDER BY 1;

CREATE VIEW vwSel AS
SELECT OpeSel_Clave AS aCve, OpeSel_Desc AS aDes FROM OpeSel ORDER BY 1;

-- Groups for the income policy (all) and for the purchase policy (cost-of-sales groups).
CREATE VIEW vwAci AS
SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes FROM OpeGpo ORDER BY 1;

CREATE VIEW vwAcc AS
SELECT OpeGpo_Clave AS aCve, OpeGpo_Desc AS aDes FROM OpeGpo WHERE OpeGpo_Scv = '1' ORDER BY 1;

CREATE VIEW vwPrv AS
SELECT p.OpePrv_Cve AS aCve, p.OpePrv_Rfc AS aRfc, p.OpePrv_Nom AS aNom, p.OpePrv_NomCom AS aNomCom,
       p.OpePrv_Cta AS aCta, p.OpePrv_Dom AS aDom, p.OpePrv_Col AS aCol, p.OpePrv_Ciu AS aCiu,
       c.OpeCiu_Ciu AS aNci, c.OpeCiu_Edo AS aEdo, p.OpePrv_Cp AS aCp, p.OpePrv_Tel AS aTel,
       p.OpePrv_Fax AS aFax, p.OpePrv_Ema AS aEma, p.OpePrv_Fol AS aFol, p.OpePrv_Cur AS aCur,
       p.OpePrv_Gpo AS aGpo, p.OpePrv_Sel AS aSel, p.OpePrv_Zon AS aZon, p.OpePrv_Tte AS aTte,
       p.OpePrv_Top AS aTop, p.OpePrv_Pai AS aPai, p.OpePrv_Nac AS aNac, p.OpePrv_Dia AS aDia,
       p.OpePrv_Cre AS aCre
FROM OpePrv p LEFT JOIN OpeCiu c ON c.OpeCiu_Cve = p.OpePrv_Ciu ORDER BY 1;

-- aJpg is filled by the program with the picture file named in aImg.
CREATE VIEW vwIns AS
SELECT OpeStk_Cve AS aCve, OpeStk_Nom AS aNom, OpeStk_Gpo AS aGpo, OpeStk_Sel AS aSel,
       OpeStk_Img AS aImg, NULL::bytea AS aJpg
FROM OpeStk WHERE OpeStk_Tip = 'I';

CREATE VIEW vwBas AS
SELECT OpeStk_Cve AS aCve, OpeStk_Nom AS aNom, OpeStk_Gpo AS aGpo FROM OpeStk WHERE OpeStk_Tip = 'B';

CREATE VIEW vwRec AS
SELECT OpeStk_Cve AS aCve, OpeStk_Nom AS aNom, OpeStk_Gpo AS aGpo FROM OpeStk WHERE OpeStk_Tip = 'R';

CREATE VIEW vwMov AS
SELECT OpeFacturas_Ope AS aNum, OpeFacturas_Doc AS aDoc, OpeFacturas_Fec AS aFec, OpeFacturas_Imp AS aImp
FROM OpeFacturas;

INSERT INTO OpePrm (OpePrm_Cve, OpePrm_Per) VALUES ('0001', to_char(current_date, 'FMMM'));

INSERT INTO OpeSatBan VALUES
('002', 'BANAMEX'), ('006', 'BANCOMEXT'), ('009', 'BANOBRAS'), ('012', 'BBVA BANCOMER'),
('014', 'SANTANDER'), ('021', 'HSBC'), ('030', 'BAJIO'), ('036', 'INBURSA'), ('044', 'SCOTIABANK'),
('058', 'BANREGIO'), ('059', 'INVEX'), ('062', 'AFIRME'), ('072', 'BANORTE'), ('127', 'AZTECA'),
('137', 'BANCOPPEL'), ('999', 'N/A');
