-- Heng9Data.sql: the starting rows of a new database, run after Heng9.sql (they stand in for the
-- Users, Color, Employ and SystemSet rows that frmCreatDB copies from Heng9.mdb).
-- No Users and no Employ rows: with no user the program logs in as the built-in guest.

-- Shade guide codes offered for a product's colour (Color.Code).
INSERT INTO Color (Code) VALUES ('A1')
INSERT INTO Color (Code) VALUES ('A2')
INSERT INTO Color (Code) VALUES ('A3')
INSERT INTO Color (Code) VALUES ('A3.5')
INSERT INTO Color (Code) VALUES ('A4')
INSERT INTO Color (Code) VALUES ('B1')
INSERT INTO Color (Code) VALUES ('B2')
INSERT INTO Color (Code) VALUES ('B3')
INSERT INTO Color (Code) VALUES ('B4')
INSERT INTO Color (Code) VALUES ('C1')
INSERT INTO Color (Code) VALUES ('C2')
INSERT INTO Color (Code) VALUES ('C3')
INSERT INTO Color (Code) VALUES ('C4')
INSERT INTO Color (Code) VALUES ('D2')
INSERT INTO Color (Code) VALUES ('D3')
INSERT INTO Color (Code) VALUES ('D4')
GO

-- Settings frmMain reads at start (getPar, SetlstNotProcedure, ReadValue).
-- CapName: company name, address (Value3: logo bytes, none yet).
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('CapName', '示例义齿加工厂', '')
-- CapTel: phone, fax. CapNo: three numbers printed on forms (Value4, Value1, Value2).
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('CapTel', '', '')
INSERT INTO SystemSet (Kind, Value1, Value2, Value4) VALUES ('CapNo', '', '', '')
-- CapAD: advert line, web site.
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('CapAD', 'Thank you for your business!   谢谢惠顾！', '')
INSERT INTO SystemSet (Kind, Value1) VALUES ('ProRemindKind', '0')
-- RemarkKind: Value1 not "0" builds the remark from address and phone; Value2 1 prints the bar code.
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('RemarkKind', '1', '1')
INSERT INTO SystemSet (Kind, Value1) VALUES ('FooterContent', '')
INSERT INTO SystemSet (Kind, Value1, Value2, Value4) VALUES ('DealUnfinishRecord', '0', '', '')
-- VersionPower: the 128 rights this installation allows (all).
INSERT INTO SystemSet (Kind, Value1) VALUES ('VersionPower', '11111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111111')
-- ProcedureOnly: Value1 end the explorer, Value2 sign out on exit (both off).
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('ProcedureOnly', '0', '0')
-- WareOutKind: outbound mode (Value1, Value2); Value4 0 = orders not tied to the warehouse.
INSERT INTO SystemSet (Kind, Value1, Value2, Value4) VALUES ('WareOutKind', '0', '0', '0')
-- ModifyLimitTime: hours after entry in which an order may still be changed (Value1), Value2 0.
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('ModifyLimitTime', '24', '0')
GO
