-- A company database of the SQL Server stand-in: the tables and columns that PartsUpdate reads and
-- writes, with seed rows. In each lookup table id 1 is the "none" row that the lists leave out.
CREATE TABLE ss_version (Version nvarchar(20));
INSERT INTO ss_version VALUES ('6.0.0.5');

CREATE TABLE SS_Setup_Modules (Setup_Id int, In_Process nvarchar(20));
INSERT INTO SS_Setup_Modules VALUES (1, 'B');

CREATE TABLE SS_Costing_Method (Costing_Method_Id INTEGER PRIMARY KEY, Description nvarchar(30) COLLATE NOCASE);
INSERT INTO SS_Costing_Method VALUES (1, 'Average'), (2, 'Standard');

CREATE TABLE SS_Account_Type (Account_Type_Id INTEGER PRIMARY KEY, Account_Type_Code nvarchar(10) COLLATE NOCASE, Description nvarchar(50));
INSERT INTO SS_Account_Type VALUES (1, 'AS', 'Asset'), (2, 'OCA', 'Other Cost Account'), (3, 'CGS', 'Cost of Goods Sold'), (4, 'IN', 'Income'), (5, 'OIN', 'Other Income');

CREATE TABLE GL_Account (Account_Id INTEGER PRIMARY KEY, Account_Code nvarchar(30) COLLATE NOCASE, Description nvarchar(50), Account_Type_Id int, Inactive char(1));
INSERT INTO GL_Account VALUES (1, '', 'None', 1, 'Y'), (2, '1300', 'Inventory Asset', 1, 'N'), (3, '5100', 'Purchase Price Variance', 2, 'N'),
  (4, '5000', 'Cost of Goods Sold', 3, 'N'), (5, '5010', 'Job Cost of Goods', 3, 'N'), (6, '4000', 'Parts Income', 4, 'N'), (7, '4900', 'Other Income', 5, 'N');

CREATE TABLE SS_Item_Type (Item_Type_Id INTEGER PRIMARY KEY, Description nvarchar(30), Is_Recurring char(1));
INSERT INTO SS_Item_Type VALUES (1, 'Sale', 'N'), (2, 'Recurring', 'Y');

CREATE TABLE AR_Item (Item_Id INTEGER PRIMARY KEY, Item_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50), Item_Type_Id int);
INSERT INTO AR_Item VALUES (1, '', 'None', 1), (2, 'PARTS', 'Parts', 1), (3, 'EQUIP', 'Equipment', 1), (4, 'MONITOR', 'Monitoring', 2);

CREATE TABLE AP_Vendor (Vendor_Id INTEGER PRIMARY KEY, Vendor_Code nvarchar(25) COLLATE NOCASE, Company_Name nvarchar(50), Inactive char(1));
INSERT INTO AP_Vendor VALUES (1, '', 'None', 'N'), (2, 'SUPPLY1', 'Alarm Supply House', 'N'), (3, 'WIRECO', 'Wire and Cable Company', 'N'), (4, 'OLDVEND', 'Closed Vendor', 'Y');

CREATE TABLE IN_Product_Line (Product_Line_Id INTEGER PRIMARY KEY, Product_Line_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50), Inactive char(1));
INSERT INTO IN_Product_Line VALUES (1, '', 'None', 'N'), (2, 'CAM', 'Cameras', 'N'), (3, 'ACC', 'Access Control', 'N'), (4, 'WIRE', 'Wire', 'N');

CREATE TABLE IN_Manufacturer (Manufacturer_Id INTEGER PRIMARY KEY, Manufacturer_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50), Inactive char(1));
INSERT INTO IN_Manufacturer VALUES (1, '', 'None', 'N'), (2, 'ACME', 'Acme Devices', 'N'), (3, 'NORTH', 'Northgate Security', 'N');

CREATE TABLE IN_Manufacturer_Warranty (Manufacturer_Warranty_Id INTEGER PRIMARY KEY, Description nvarchar(50) COLLATE NOCASE);
INSERT INTO IN_Manufacturer_Warranty VALUES (1, 'None'), (2, '1 Year'), (3, '3 Years');

CREATE TABLE IN_Unit_Of_Measure (Unit_Of_Measure_Id INTEGER PRIMARY KEY, Unit_Of_Measure_Code nvarchar(10) COLLATE NOCASE, Description nvarchar(30));
INSERT INTO IN_Unit_Of_Measure VALUES (1, 'EA', 'Each'), (2, 'BX', 'Box'), (3, 'FT', 'Feet');

CREATE TABLE IN_Warehouse (Warehouse_Id INTEGER PRIMARY KEY, Warehouse_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50));
INSERT INTO IN_Warehouse VALUES (1, 'MAIN', 'Main Warehouse'), (2, 'TRUCK1', 'Service Truck 1');

CREATE TABLE IN_Setup (Setup_Id int, Asset_Account_Id int, Other_COGS_Account_Id int, Job_COGS_Account_Id int, Service_COGS_Account_Id int,
  Part_Item_Id int, Track_Stock_Quantity char(1), Warehouse_Id int, Vendor_Id int, Transfer_Account_Id int, Physical_Adjustment_Account_Id int,
  Allow_Negative_Qty int, Use_Material_Handlers char(1), Allow_Standard_Cost char(1), PPV_Account_Id int, Std_Cost_Dir_Exp_Account_Id int,
  Default_Costing_Method_Id int);
INSERT INTO IN_Setup VALUES (1, 2, 4, 5, 4, 2, 'Y', 1, 2, 2, 4, 0, 'N', 'Y', 3, 4, 1);

CREATE TABLE IN_Userdef_1 (Userdef_1_Id INTEGER PRIMARY KEY, Userdef_1_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50), Inactive char(1));
CREATE TABLE IN_Userdef_2 (Userdef_2_Id INTEGER PRIMARY KEY, Userdef_2_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50), Inactive char(1));
CREATE TABLE IN_Userdef_3 (Userdef_3_Id INTEGER PRIMARY KEY, Userdef_3_Code nvarchar(25) COLLATE NOCASE, Description nvarchar(50), Inactive char(1));
INSERT INTO IN_Userdef_1 VALUES (1, '', 'None', 'Y'), (2, 'INDOOR', 'Indoor', 'N'), (3, 'OUTDOOR', 'Outdoor', 'N');
INSERT INTO IN_Userdef_2 VALUES (1, '', 'None', 'Y'), (2, 'WIRED', 'Wired', 'N'), (3, 'WIRELESS', 'Wireless', 'N');
INSERT INTO IN_Userdef_3 VALUES (1, '', 'None', 'Y'), (2, 'UL', 'UL Listed', 'N');

CREATE TABLE IN_Part (Part_Id INTEGER PRIMARY KEY, Part_Code nvarchar(126) COLLATE NOCASE, Description nvarchar(50), Detail nvarchar(255),
  Item_Id int, Product_Line_Id int, Unit_Of_Measure_Id int, Issue_UOM_Id int, Purchase_UOM_Id int, Manufacturer_Id int,
  Non_Value_Part char(1), Purchase_Cost money, Primary_Vendor_Id int, Vendor_Part nvarchar(126) COLLATE NOCASE, Customer_Equipment char(1),
  Service_Price money, Service_Description nvarchar(50), Sales_Price money, Sales_Description nvarchar(50), Inactive char(1),
  Purchase_Description nvarchar(50), Labor_Units money, Manufacturer_Part_Code nvarchar(126) COLLATE NOCASE, UPC nvarchar(50), Notes nvarchar(255),
  Service_Part char(1), Sales_Part char(1), Special_Order char(1), Standard_Cost money, PPV_Account_Id int, Income_Account_Id int,
  Dir_Expense_Account_Id int, Customer_Equipment_Breakout char(1), Costing_Method_Id int, Job_Use_Default char(1), Service_Price_2 money,
  Freeze_Purchasing char(1), Manufacturer_Warranty_Id int, Shipping_Weight money);
INSERT INTO IN_Part VALUES
  (1, 'CAM-100', 'Dome camera', 'Indoor dome camera', 2, 2, 1, 1, 1, 2, 'N', 40.00, 2, 'S1-CAM100', 'Y', 95.00, 'Dome camera', 80.00, 'Dome camera', 'N',
   'Dome camera', 0.5, 'AC-D100', '012345678905', '', 'Y', 'Y', 'N', 0, 3, 6, 4, 'N', 1, 'S', 90.00, 'N', 2, 0),
  (2, 'DOOR-200', 'Door contact', 'Recessed door contact', 2, 3, 1, 1, 1, 3, 'N', 2.50, 2, 'S1-DC200', 'N', 8.00, 'Door contact', 6.00, 'Door contact', 'N',
   'Door contact', 0.25, 'NG-200', '', '', 'Y', 'Y', 'N', 0, 3, 6, 4, 'N', 1, 'S', 7.50, 'N', 1, 0),
  (3, 'WIRE-22', 'Wire 22/4', 'Wire 22/4 per foot', 2, 4, 3, 3, 3, 1, 'N', 0.10, 3, 'WC-224', 'N', 0.30, 'Wire 22/4', 0.25, 'Wire 22/4', 'N',
   'Wire 22/4', 0, '', '', '', 'Y', 'Y', 'N', 0, 3, 6, 4, 'N', 1, 'O', 0.30, 'N', 1, 0);

CREATE TABLE IN_Part_Unit (Part_Unit_Id INTEGER PRIMARY KEY, Part_Id int, Unit_Of_Measure_Id int, Quantity int);
INSERT INTO IN_Part_Unit (Part_Id, Unit_Of_Measure_Id, Quantity) VALUES (1, 1, 1), (2, 1, 1), (3, 3, 1);

CREATE TABLE IN_Part_Supplier (Part_Supplier_Id INTEGER PRIMARY KEY, Part_Id int, Vendor_Id int, Vendor_Part_Number nvarchar(126) COLLATE NOCASE,
  Cost money, Is_Primary char(1), List_Price money, Quantity int, Description nvarchar(50));
INSERT INTO IN_Part_Supplier (Part_Id, Vendor_Id, Vendor_Part_Number, Cost, Is_Primary, List_Price, Quantity, Description) VALUES
  (1, 2, 'S1-CAM100', 40.00, 'Y', 60.00, 1, 'Dome camera'), (2, 2, 'S1-DC200', 2.50, 'Y', 4.00, 1, 'Door contact'), (3, 3, 'WC-224', 0.10, 'Y', 0.15, 1, 'Wire 22/4');

CREATE TABLE IN_Part_Userdef (Part_Userdef_Id INTEGER PRIMARY KEY, Part_Id int, Userdef_1_Id int, Userdef_2_Id int, Userdef_3_Id int,
  Text1 nvarchar(50), Text2 nvarchar(50), Text3 nvarchar(50), Text4 nvarchar(50), Text5 nvarchar(50), Money1 money, Money2 money,
  Check1 char(1), Check2 char(1), Check3 char(1), Check4 char(1), Check5 char(1), Date_1 datetime, Date_2 datetime);
INSERT INTO IN_Part_Userdef (Part_Id, Userdef_1_Id, Userdef_2_Id, Userdef_3_Id, Text1, Text2, Text3, Text4, Text5, Money1, Money2,
  Check1, Check2, Check3, Check4, Check5, Date_1, Date_2) VALUES
  (1, 2, 2, 2, 'Ceiling mount', '', '', '', '', 0, 0, 'Y', 'N', 'N', 'N', 'N', '1899-12-30 00:00:00.000', '1899-12-30 00:00:00.000');

CREATE TABLE IN_Inventory (Inventory_Id INTEGER PRIMARY KEY, Warehouse_Id int, Part_Id int, On_Hand_New int, On_Hand_Used int, Committed_Qty int,
  On_Order_Qty int, Out_For_Repair int, Minimum_Qty int, Maximum_Qty int, Value_On_Hand money, Location_1 nvarchar(25), Location_2 nvarchar(25),
  Location_3 nvarchar(25), Standard_Cost money, Pending_Xtfr_In int, Pending_Xtfr_Out int);
INSERT INTO IN_Inventory (Warehouse_Id, Part_Id, On_Hand_New, On_Hand_Used, Committed_Qty, On_Order_Qty, Out_For_Repair, Minimum_Qty, Maximum_Qty,
  Value_On_Hand, Location_1, Location_2, Location_3, Standard_Cost, Pending_Xtfr_In, Pending_Xtfr_Out) VALUES
  (1, 1, 4, 0, 0, 0, 0, 0, 0, 160.00, 'A1', '', '', 0, 0, 0), (1, 2, 50, 0, 0, 0, 0, 0, 0, 125.00, 'B2', '', '', 0, 0, 0), (1, 3, 1000, 0, 0, 0, 0, 0, 0, 100.00, 'C3', '', '', 0, 0, 0);
