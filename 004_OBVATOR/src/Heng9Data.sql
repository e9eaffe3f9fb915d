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

-- The card format 格式0 (set.xml InPut/CardFormat names it; 质检发货's 打卡格式一 prints in it): PrintSetting rows that
-- ReadCardDef reads, one an item (Content FNO order number, HName hospital, DName doctor, PName patient, ProKind
-- products), at x, y in 1/100 inch from the card's top left; IsWhole 1 with an empty Cap prints the built-in label.
-- The products, drawn in a box two lines high, come first, at the card's top: printing under Mono, libgdiplus clips a
-- boxed string to the box's corners scaled by 0.72 (points for hundredths of an inch), so only a box near the top shows.
INSERT INTO PrintSetting (Kind, Content, Cap, Font, FontSize, Bold, IsWhole, x, y) VALUES ('格式0', 'FNO', '', '宋体', 10, 0, 1, 20, 35)
INSERT INTO PrintSetting (Kind, Content, Cap, Font, FontSize, Bold, IsWhole, x, y) VALUES ('格式0', 'HName', '', '宋体', 10, 0, 1, 20, 60)
INSERT INTO PrintSetting (Kind, Content, Cap, Font, FontSize, Bold, IsWhole, x, y) VALUES ('格式0', 'DName', '', '宋体', 10, 0, 1, 20, 85)
INSERT INTO PrintSetting (Kind, Content, Cap, Font, FontSize, Bold, IsWhole, x, y) VALUES ('格式0', 'PName', '', '宋体', 10, 0, 1, 20, 110)
INSERT INTO PrintSetting (Kind, Content, Cap, Font, FontSize, Bold, IsWhole, x, y) VALUES ('格式0', 'ProKind', '', '宋体', 10, 0, 1, 20, 10)
-- CardPrintCount: cards a page (Value1), a card's height in mm (Value2).
INSERT INTO SystemSet (Kind, Value1, Value2) VALUES ('CardPrintCount', '1', '54')
GO

-- The print and export item catalogue (tb_xm): the items 019's template designer offers (lxid 1 订单信息, 2 基本信息,
-- 3 内返单信息, 4 外返单信息), the print code fills by name and the Excel export (ClassExcel) fills by name or from
-- xmdata (table.column, or SystemSet.kind.column); lxid 5 the export's own items; lxid 0 the designer's element
-- kinds, whose xmid its save writes (0 line, 1 box, -1 text, -2 bar code, 66 QR code, 153 page number).
-- xmid 67's name is what 检查更新 compares with the PrintItems database.
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (-2, '条形码keywords', '', 0, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (-1, '自定义', '', 0, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (0, 'line', '', 0, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (1, 'pic', '', 0, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (66, '二维码keywords', '', 0, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (153, '页码', '', 0, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (2, '订单编号', 'Mechanic.FactureNo', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (3, '医院名称', 'Mechanic.HName', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (4, '医生', 'Mechanic.DName', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (5, '患者', 'Mechanic.PName', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (6, '年龄', 'Mechanic.PAge', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (7, '收模时间', 'Mechanic.AcceptDate', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (8, '预交货时间', 'Mechanic.DeliverDate', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (9, '制作完成时间', 'Mechanic.FinishDate', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (10, '发货时间', 'Mechanic.SendTime', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (11, '备注', 'Mechanic.Remark', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (12, '业务员', 'Mechanic.SendMan', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (13, '地区', 'Mechanic.Area', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (14, '客户号', 'Mechanic.CustomNum', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (15, '合计', '', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (16, '系统操作员', '', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (17, '医生习惯', 'Doctor.Remark', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (18, '产品名称', 'MDetail.ToothKind', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (19, '牙位', '', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (20, '数量', '', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (21, '牙色', 'MDetail.Color', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (22, '随单附件', '', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (23, '设计要求', 'Mechanic.Instruction', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (24, '医院客户产品别名', '', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (25, '产品别名', 'Product.OtherName', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (26, '付款类型', 'Hospital.PayKind', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (27, '医院医生合作次数', 'Mechanic.DoctorTimes', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (28, '医院备注', 'Hospital.Remark', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (29, '发货地址', 'Hospital.Address', 1, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (30, '公司名称', 'SystemSet.CapName.Value1', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (31, '生产地址', 'SystemSet.CapName.Value2', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (32, '电话', 'SystemSet.CapTel.Value1', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (33, '传真', 'SystemSet.CapTel.Value2', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (34, '生产许可证号', 'SystemSet.CapNo.Value1', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (35, '医疗器械注册号', 'SystemSet.CapNo.Value2', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (36, '工商注册号', 'SystemSet.CapNo.Value4', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (37, '宣传口号', 'SystemSet.CapAD.Value1', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (38, '网址', 'SystemSet.CapAD.Value2', 2, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (39, '内返时间', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (40, '内返工序', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (41, '接收人', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (42, '内返类型', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (43, '内返部门', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (44, '内返原因', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (45, '内返责任人', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (46, '内返牙位', '', 3, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (47, '返工部门', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (48, '返工责任人', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (49, '上次制作人', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (50, '下一部门', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (51, '原订单号', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (52, '返工类型', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (53, '外返原因', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (54, '外返备注', '', 4, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (55, '打印时间', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (56, '小计', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (57, '单价', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (58, '牙位合计', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (59, '大写金额', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (60, '产品合计', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (61, '产品大类合计', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (62, '报价合计', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (63, '质检工号', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (64, '序号', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (65, '当前工序', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (67, '订单总数', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (68, '当前部门', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (69, '报价小计', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (70, '查询时间段', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (71, '材料批准文号', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (72, '录单员', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (73, '外返类别', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (74, '当前工序英文', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (75, '工序扫描时间', '', 5, 0)
INSERT INTO tb_xm (xmid, xmname, xmdata, lxid, xmnum) VALUES (76, '牙齿总数', '', 5, 0)
GO
