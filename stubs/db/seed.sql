-- Stand-in data: one store, a supervisor and a cashier, EDC names, items for each pricing path,
-- a member, and service addresses on this machine (WebStub).
INSERT INTO sisj VALUES ('G01');
INSERT INTO gudang VALUES ('G01', 'TOKO GARVAREX PUSAT');
INSERT INTO kasir (userid, pass0, posisi) VALUES ('spv01', md5('spv123'), 1), ('kasir01', md5('kasir123'), 9);
INSERT INTO edc VALUES ('BCA'), ('MANDIRI'), ('BRI');
INSERT INTO cust VALUES ('M001', 'BUDI SANTOSO');
INSERT INTO cloudurl VALUES ('http://127.0.0.1:58080/voucher?noseri=', 'http://127.0.0.1:58080/voucher/update',
  'http://127.0.0.1:58080/mcash/inquiry', 'http://127.0.0.1:58080/mcash/confirmation', 'http://127.0.0.1:58080/member?kode=',
  'http://127.0.0.1:58080/alterra/');
INSERT INTO stok (bara1, bara, nama, satuan, hjual, hjualm, hbest, dbest, hargag, qtyg, qtygm, minq, maxq, pbara, klipat, jpromo, best2, tetap, aktif) VALUES
 ('8991001', 'B001', 'SABUN MANDI', 'PCS', 5000, 4500, 0, 0, 0, 0, 0, 0, 1000, '', 'T', '-', NULL, 'F', 'T'),
 ('8991002', 'B002', 'KOPI SACHET', 'PCS', 10000, 9500, 9000, 0, 0, 0, 0, 0, 3, '', 'T', '-', current_date + 30, 'F', 'T'),
 ('8991003', 'B003', 'MIE INSTAN', 'DUS', 20000, 19000, 0, 10, 0, 0, 0, 0, 1000, '', 'T', '-', current_date + 30, 'F', 'T'),
 ('8991004', 'B004', 'TEH BOTOL', 'PCS', 10000, 9500, 0, 0, 9000, 0, 0, 0, 1000, '', 'T', '2', current_date + 30, 'F', 'T'),
 ('8991005', 'B005', 'SUSU KOTAK', 'PCS', 6000, 5500, 0, 0, 0, 3, 3, 3, 1000, '8991006', 'T', '3', current_date + 30, 'F', 'T'),
 ('8991006', 'B006', 'GELAS BONUS', 'PCS', 2000, 2000, 0, 0, 0, 0, 0, 0, 1000, '', 'T', '-', NULL, 'F', 'T'),
 ('8991007', 'B007', 'BISKUIT', 'PCS', 8000, 7500, 0, 0, 0, 2, 3, 2, 1000, '8991006', 'F', '3', current_date + 30, 'F', 'T'),
 ('8991008', 'B008', 'ROTI TAWAR', 'PCS', 8000, 7000, 7500, 0, 0, 0, 0, 0, 1000, '', 'T', '-', current_date - 1, 'F', 'T'),
 ('8991009', 'B009', 'BERAS 5KG', 'KRG', 65000, 63000, 0, 0, 0, 0, 0, 0, 1000, '', 'T', '-', NULL, 'T', 'T'),
 ('8991010', 'B010', 'PERMEN', 'PCS', 500, 500, 0, 0, 0, 0, 0, 0, 1000, '', 'T', '-', NULL, 'F', 'F'),
 ('8991011', 'B011', 'AIR MINERAL', 'PCS', 3450, 3400, 0, 0, 0, 0, 0, 0, 1000, '', 'T', '-', NULL, 'F', 'T');
