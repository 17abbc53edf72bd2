-- Base: BDCnt_{licencia}_{ano}
-- PostgreSQL dialect. Accounting database of one licence and year: chart of accounts and the SAT
-- catalogs it uses. Account keys are four-digit segments joined by one space, so a key of length
-- 4 is a major account, 9 a subaccount, 14 a sub-subaccount and 19 the fourth level ("1105 0001 0002").

-- 26 columns in the order of the INSERT in frmDot_AltaCtaContab.vb: key, name, type, nature,
-- cost-centre vector, six amounts, a reference, SAT grouping code, currency, UUID flag, eleven amounts.
CREATE TABLE CntCat (
    CntCat_Clave varchar(19) PRIMARY KEY,
    CntCat_Nombre varchar(80),
    CntCat_Tip varchar(1),
    CntCat_Nat varchar(1),
    CntCat_Cen varchar(100),
    CntCat_Imp05 numeric(18,2), CntCat_Imp06 numeric(18,2), CntCat_Imp07 numeric(18,2), CntCat_Imp08 numeric(18,2), CntCat_Imp09 numeric(18,2), CntCat_Imp10 numeric(18,2),
    CntCat_Ref varchar(20),
    CntCat_CodAgr varchar(20),
    CntCat_Mon varchar(3),
    CntCat_Uuid varchar(1),
    CntCat_Imp15 numeric(18,2), CntCat_Imp16 numeric(18,2), CntCat_Imp17 numeric(18,2), CntCat_Imp18 numeric(18,2), CntCat_Imp19 numeric(18,2), CntCat_Imp20 numeric(18,2),
    CntCat_Imp21 numeric(18,2), CntCat_Imp22 numeric(18,2), CntCat_Imp23 numeric(18,2), CntCat_Imp24 numeric(18,2), CntCat_Imp25 numeric(18,2)
);

CREATE TABLE CntCatMon (
    CntCatMon_Cve varchar(3) PRIMARY KEY,
    CntCatMon_Des varchar(80)
);

CREATE TABLE CntCec (
    CntCec_Clave varchar(3) PRIMARY KEY,
    CntCec_Nombre varchar(80)
);

-- SAT grouping codes (codigo agrupador); Niv is the indent level shown by frmDot_ConsultarCatSat
-- (0 and 1 are headings, 2 and 3 are codes that can be picked).
CREATE TABLE CntCatSat (
    CntCatSat_Cve varchar(20) PRIMARY KEY,
    CntCatSat_Des varchar(150),
    CntCatSat_Niv varchar(1)
);

CREATE TABLE CntSatBan (
    CntSatBan_Cve varchar(3) PRIMARY KEY,
    CntSatBan_Nom varchar(80)
);

-- Cardex: movements by account, looked up by sp_CdxSub1..3 before an account is added below or deleted.
CREATE TABLE CntCdx (
    CntCdx_Cta varchar(19),
    CntCdx_Fec timestamp,
    CntCdx_Pol varchar(20),
    CntCdx_Con varchar(100),
    CntCdx_Car numeric(18,2),
    CntCdx_Abo numeric(18,2)
);
CREATE INDEX CntCdx_Cuenta ON CntCdx (CntCdx_Cta);

-- Parameter row '0001'; columns 42-45 (0-based) are the four VAT rates read by frmDot_ManParametros.
CREATE TABLE CntPrm (
    CntPrm_Cve varchar(4) PRIMARY KEY,
    CntPrm_P01 varchar(40), CntPrm_P02 varchar(40), CntPrm_P03 varchar(40), CntPrm_P04 varchar(40),
    CntPrm_P05 varchar(40), CntPrm_P06 varchar(40), CntPrm_P07 varchar(40), CntPrm_P08 varchar(40),
    CntPrm_P09 varchar(40), CntPrm_P10 varchar(40), CntPrm_P11 varchar(40), CntPrm_P12 varchar(40),
    CntPrm_P13 varchar(40), CntPrm_P14 varchar(40), CntPrm_P15 varchar(40), CntPrm_P16 varchar(40),
    CntPrm_P17 varchar(40), CntPrm_P18 varchar(40), CntPrm_P19 varchar(40), CntPrm_P20 varchar(40),
    CntPrm_P21 varchar(40), CntPrm_P22 varchar(40), CntPrm_P23 varchar(40), CntPrm_P24 varchar(40),
    CntPrm_P25 varchar(40), CntPrm_P26 varchar(40), CntPrm_P27 varchar(40), CntPrm_P28 varchar(40),
    CntPrm_P29 varchar(40), CntPrm_P30 varchar(40), CntPrm_P31 varchar(40), CntPrm_P32 varchar(40),
    CntPrm_P33 varchar(40), CntPrm_P34 varchar(40), CntPrm_P35 varchar(40), CntPrm_P36 varchar(40),
    CntPrm_P37 varchar(40), CntPrm_P38 varchar(40), CntPrm_P39 varchar(40), CntPrm_P40 varchar(40),
    CntPrm_P41 varchar(40),
    CntPrm_Iva0 numeric(18,2), CntPrm_Iva1 numeric(18,2), CntPrm_Iva2 numeric(18,2), CntPrm_Iva3 numeric(18,2)
);

-- Account name by level: major (4), sub (9), sub-sub (14) and fourth level (19).
CREATE FUNCTION sp_NomMayor(pClave varchar) RETURNS TABLE(aNom varchar) LANGUAGE sql AS
$$ SELECT CntCat_Nombre FROM CntCat WHERE CntCat_Clave = pClave AND length(CntCat_Clave) = 4 $$;
CREATE FUNCTION sp_NomSub(pClave varchar) RETURNS TABLE(aNom varchar) LANGUAGE sql AS
$$ SELECT CntCat_Nombre FROM CntCat WHERE CntCat_Clave = pClave AND length(CntCat_Clave) = 9 $$;
CREATE FUNCTION sp_NomSubSub(pClave varchar) RETURNS TABLE(aNom varchar) LANGUAGE sql AS
$$ SELECT CntCat_Nombre FROM CntCat WHERE CntCat_Clave = pClave AND length(CntCat_Clave) = 14 $$;
CREATE FUNCTION sp_NomSubSubSub(pClave varchar) RETURNS TABLE(aNom varchar) LANGUAGE sql AS
$$ SELECT CntCat_Nombre FROM CntCat WHERE CntCat_Clave = pClave AND length(CntCat_Clave) = 19 $$;

-- Cardex movements of a subaccount (9), sub-subaccount (14) or fourth-level account (19) and below.
CREATE FUNCTION sp_CdxSub1(pClave varchar)
RETURNS TABLE(aCta varchar, aFec timestamp, aPol varchar, aCon varchar, aCar numeric, aAbo numeric) LANGUAGE sql AS
$$ SELECT CntCdx_Cta, CntCdx_Fec, CntCdx_Pol, CntCdx_Con, CntCdx_Car, CntCdx_Abo FROM CntCdx WHERE left(CntCdx_Cta, 9) = pClave $$;
CREATE FUNCTION sp_CdxSub2(pClave varchar)
RETURNS TABLE(aCta varchar, aFec timestamp, aPol varchar, aCon varchar, aCar numeric, aAbo numeric) LANGUAGE sql AS
$$ SELECT CntCdx_Cta, CntCdx_Fec, CntCdx_Pol, CntCdx_Con, CntCdx_Car, CntCdx_Abo FROM CntCdx WHERE left(CntCdx_Cta, 14) = pClave $$;
CREATE FUNCTION sp_CdxSub3(pClave varchar)
RETURNS TABLE(aCta varchar, aFec timestamp, aPol varchar, aCon varchar, aCar numeric, aAbo numeric) LANGUAGE sql AS
$$ SELECT CntCdx_Cta, CntCdx_Fec, CntCdx_Pol, CntCdx_Con, CntCdx_Car, CntCdx_Abo FROM CntCdx WHERE left(CntCdx_Cta, 19) = pClave $$;

-- aCve must stay first: frmDot_AltaCtaContab reads it with ExecuteScalar.
CREATE VIEW vwCatSat AS
SELECT CntCatSat_Cve AS aCve, CntCatSat_Des AS aDes, CntCatSat_Niv AS aSta FROM CntCatSat
ORDER BY CntCatSat_Cve COLLATE "C";

CREATE VIEW vwCatMon AS
SELECT CntCatMon_Cve AS aCve, CntCatMon_Des AS aDes FROM CntCatMon ORDER BY 1;

CREATE VIEW vwCatCec AS
SELECT CntCec_Clave AS aCve, CntCec_Nombre AS aNom FROM CntCec ORDER BY 1;

-- Major accounts and their three sublevels; aRub is the first digit (1-3 balance, 4-5 results).
CREATE VIEW vwCatCtaM123 AS
SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, left(CntCat_Clave, 1) AS aRub, CntCat_CodAgr AS aCodAgr
FROM CntCat WHERE length(CntCat_Clave) >= 4 ORDER BY CntCat_Clave COLLATE "C";

CREATE VIEW vwChpSatBan AS
SELECT CntSatBan_Cve AS aCve, CntSatBan_Nom AS aNom FROM CntSatBan ORDER BY 1;

INSERT INTO CntPrm (CntPrm_Cve, CntPrm_Iva0, CntPrm_Iva1, CntPrm_Iva2, CntPrm_Iva3) VALUES ('0001', 16, 8, 0, 0);

INSERT INTO CntCatMon VALUES
('MXN', 'PESO MEXICANO'), ('USD', 'DOLAR AMERICANO'), ('EUR', 'EURO'), ('CAD', 'DOLAR CANADIENSE'),
('GBP', 'LIBRA ESTERLINA'), ('JPY', 'YEN'), ('CHF', 'FRANCO SUIZO'), ('CNY', 'YUAN RENMINBI');

INSERT INTO CntSatBan VALUES
('002', 'BANAMEX'), ('006', 'BANCOMEXT'), ('009', 'BANOBRAS'), ('012', 'BBVA BANCOMER'),
('014', 'SANTANDER'), ('021', 'HSBC'), ('030', 'BAJIO'), ('036', 'INBURSA'), ('044', 'SCOTIABANK'),
('058', 'BANREGIO'), ('059', 'INVEX'), ('062', 'AFIRME'), ('072', 'BANORTE'), ('127', 'AZTECA'),
('137', 'BANCOPPEL'), ('999', 'N/A');

INSERT INTO CntCatSat VALUES
('100', 'Activo', '0'), ('100.01', 'Activo a corto plazo', '1'),
('101', 'Caja', '2'), ('101.01', 'Caja y efectivo', '3'),
('102', 'Bancos', '2'), ('102.01', 'Bancos nacionales', '3'), ('102.02', 'Bancos extranjeros', '3'),
('118', 'Impuestos acreditables pagados', '2'), ('118.01', 'IVA acreditable pagado', '3'),
('119', 'Impuestos acreditables por pagar', '2'), ('119.01', 'IVA pendiente de pago', '3'),
('200', 'Pasivo', '0'), ('200.01', 'Pasivo a corto plazo', '1'),
('201', 'Proveedores', '2'), ('201.01', 'Proveedores nacionales', '3'), ('201.02', 'Proveedores extranjeros', '3'),
('216', 'Impuestos retenidos', '2'), ('216.10', 'Impuestos retenidos de IVA', '3'),
('300', 'Capital contable', '0'), ('301', 'Capital social', '2'), ('301.01', 'Capital fijo', '3'),
('400', 'Ingresos', '0'), ('401', 'Ingresos', '2'), ('401.01', 'Ventas y/o servicios gravados a la tasa general', '3'),
('600', 'Gastos', '0'), ('601', 'Gastos generales', '2'), ('601.84', 'Otros gastos generales', '3');
