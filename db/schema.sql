-- Tables, view and procedures the register reads and calls, in PostgreSQL.
-- Procedures are functions called through ODBC's {call ...}; parameters follow the program's order.
-- Money and quantity parameters are float8: the program sends them as Integer, Decimal or Double.

CREATE TABLE kasir (userid varchar(20) PRIMARY KEY, pass0 varchar(64) NOT NULL, posisi integer NOT NULL,
  login char(1) NOT NULL DEFAULT 'F', nlog varchar(5) NOT NULL DEFAULT '0');
CREATE TABLE sisj (lokj varchar(10) NOT NULL);
CREATE TABLE gudang (lok varchar(10) PRIMARY KEY, ket varchar(60) NOT NULL);
CREATE TABLE cloudurl (fvoucher varchar(200), uvoucher varchar(200), reqelb varchar(200),
  commelb varchar(200), fmember varchar(200), alterra varchar(200));
CREATE TABLE drawer (userid varchar(20) NOT NULL, tgl date NOT NULL, kasawal numeric(14,2) NOT NULL,
  tutup char(1) NOT NULL DEFAULT 'F', PRIMARY KEY (userid, tgl));
CREATE TABLE edc (edcname varchar(30) NOT NULL);
CREATE TABLE cust (kode varchar(20) PRIMARY KEY, nama varchar(60) NOT NULL);

CREATE TABLE stok (bara1 char(20) PRIMARY KEY, bara char(20) NOT NULL, nama varchar(60) NOT NULL,
  satuan varchar(10) NOT NULL, qty numeric(10,2) NOT NULL DEFAULT 1, minq integer NOT NULL DEFAULT 0,
  maxq integer NOT NULL DEFAULT 1000, hjual numeric(14,2) NOT NULL, hjualm numeric(14,2) NOT NULL,
  hbest numeric(14,0) NOT NULL DEFAULT 0, haver numeric(14,2) NOT NULL DEFAULT 0,
  dbest numeric(6,2) NOT NULL DEFAULT 0, hargag numeric(14,2) NOT NULL DEFAULT 0,
  qtyg numeric(10,2) NOT NULL DEFAULT 0, qtygm numeric(10,2) NOT NULL DEFAULT 0, pbara varchar(20) NOT NULL DEFAULT '',
  klipat char(1) NOT NULL DEFAULT 'T', jpromo varchar(2) NOT NULL DEFAULT '-', best2 date,
  tetap char(1) NOT NULL DEFAULT 'F', aktif char(1) NOT NULL DEFAULT 'T');
CREATE VIEW v_sksr AS SELECT * FROM stok;

CREATE TABLE log (id serial PRIMARY KEY, kasir varchar(20), spv varchar(20), tgl timestamp, jam varchar(10),
  memo text, jns integer, nilai numeric(14,2));
CREATE TABLE tbill (nota varchar(30) NOT NULL, tgl timestamp, bara varchar(20), nama varchar(60), qty numeric(10,2),
  satuan varchar(10), harga numeric(14,2), disc numeric(6,2), total numeric(14,2), hargae numeric(14,2),
  haver text, totale numeric(14,2), lkbp char(1), bara1 varchar(20), snv varchar(20), timbang char(1), urut integer);
CREATE TABLE sang (nota varchar(30) PRIMARY KEY, tgl timestamp, jamd varchar(12), userid varchar(20),
  stotal numeric(14,2), dcard numeric(14,2), ndcard numeric(14,2), nvoc numeric(14,2), gtotal numeric(14,2),
  ntunai numeric(14,2), ndebet numeric(14,2), nkredit numeric(14,2), nkembali numeric(14,2),
  nocard1 varchar(30), nmcard1 varchar(60), jncard1 varchar(30), appr1 varchar(30),
  nocard2 varchar(30), nmcard2 varchar(60), jncard2 varchar(30), appr2 varchar(30), npiutang numeric(14,2),
  kode varchar(20), lvoid char(1), npb numeric(14,2), lok varchar(10), stotalp numeric(14,2), trxmsg text,
  promotm char(1), nohp varchar(20), email varchar(60), posting char(1) NOT NULL DEFAULT 'F', tglposting timestamp);
CREATE TABLE bjl (bara varchar(20), qty numeric(10,2), bruto numeric(14,2), netto numeric(14,2), userid varchar(20),
  tgl timestamp, bara1 varchar(20), zqty numeric(10,2), aver text, nota varchar(30), kode varchar(20));
CREATE TABLE elb (trxid varchar(60), trxhrg numeric(14,2), trxreff varchar(60), trxmsg text, trxoc varchar(60),
  trxdate timestamp, trxlok varchar(10), trxkasir varchar(20));
CREATE TABLE alterra (LIKE elb);

CREATE FUNCTION getdate() RETURNS timestamp LANGUAGE sql AS $$ SELECT localtimestamp(0)::timestamp $$;

CREATE FUNCTION cylaro_createuser(xuserid text, xnposisi integer, pass text) RETURNS void LANGUAGE sql AS
$$ INSERT INTO kasir (userid, pass0, posisi, login, nlog) VALUES (xuserid, pass, xnposisi, 'F', '0') $$;

CREATE FUNCTION splog(xkasir text, xspv text, xtgl timestamp, xjam text, xmemo text, xjns integer, xnilai float8)
RETURNS void LANGUAGE sql AS
$$ INSERT INTO log (kasir, spv, tgl, jam, memo, jns, nilai) VALUES (xkasir, xspv, xtgl, xjam, xmemo, xjns, xnilai) $$;

CREATE FUNCTION itera_pstbill(xnota text, xtgl timestamp, xbara text, xnama text, xqty float8, xsatuan text,
  xharga float8, xdisc float8, xtotal float8, xhargae float8, xhaver text, xtotale float8, xlkbp text,
  xbara1 text, xsnv text, xtimbang text, xurut integer) RETURNS void LANGUAGE sql AS
$$ INSERT INTO tbill VALUES (xnota, xtgl, xbara, xnama, xqty, xsatuan, xharga, xdisc, xtotal, xhargae, xhaver,
  xtotale, xlkbp, xbara1, xsnv, xtimbang, xurut) $$;

CREATE FUNCTION itera_pssang(xnota text, xtgl timestamp, xjamd text, xuserid text, xstotal float8, xdcard float8,
  xndcard float8, xnvoc float8, xgtotal float8, xntunai float8, xndebet float8, xnkredit float8,
  xnkembali float8, xnocard1 text, xnmcard1 text, xjncard1 text, xappr1 text, xnocard2 text, xnmcard2 text,
  xjncard2 text, xappr2 text, xnpiutang float8, xkode text, xlvoid text, xnpb float8, xlok text,
  xstotalp float8, xtrxmsg text, xpromotm text, xnohp text, xemail text) RETURNS void LANGUAGE sql AS
$$ INSERT INTO sang VALUES (xnota, xtgl, xjamd, xuserid, xstotal, xdcard, xndcard, xnvoc, xgtotal, xntunai,
  xndebet, xnkredit, xnkembali, xnocard1, xnmcard1, xjncard1, xappr1, xnocard2, xnmcard2, xjncard2, xappr2,
  xnpiutang, xkode, xlvoid, xnpb, xlok, xstotalp, xtrxmsg, xpromotm, xnohp, xemail) $$;

CREATE FUNCTION psbjl(xbara text, xqty float8, xbruto float8, xnetto float8, xuserid text, xtgl timestamp,
  xbara1 text, xzqty float8, xaver text, xnota text, xkode text) RETURNS void LANGUAGE sql AS
$$ INSERT INTO bjl VALUES (xbara, xqty, xbruto, xnetto, xuserid, xtgl, xbara1, xzqty, xaver, xnota, xkode) $$;

CREATE FUNCTION pselb(xtrxid text, xtrxhrg float8, xtrxreff text, xtrxmsg text, xtrxoc text, xtrxdate timestamp,
  xtrxlok text, xtrxkasir text) RETURNS void LANGUAGE sql AS
$$ INSERT INTO elb VALUES (xtrxid, xtrxhrg, xtrxreff, xtrxmsg, xtrxoc, xtrxdate, xtrxlok, xtrxkasir) $$;

CREATE FUNCTION psalterra(xtrxid text, xtrxhrg float8, xtrxreff text, xtrxmsg text, xtrxoc text, xtrxdate timestamp,
  xtrxlok text, xtrxkasir text) RETURNS void LANGUAGE sql AS
$$ INSERT INTO alterra VALUES (xtrxid, xtrxhrg, xtrxreff, xtrxmsg, xtrxoc, xtrxdate, xtrxlok, xtrxkasir) $$;

CREATE FUNCTION itera_postingjualkasir(xnota text, xtanggal timestamp) RETURNS void LANGUAGE sql AS
$$ UPDATE sang SET posting = 'T', tglposting = xtanggal WHERE nota = xnota $$;

GRANT ALL ON ALL TABLES IN SCHEMA public TO sa, sa_it, sa_posting;
GRANT ALL ON ALL SEQUENCES IN SCHEMA public TO sa, sa_it, sa_posting;
