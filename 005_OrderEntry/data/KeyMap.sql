-- KeyMap.db: key mappings and menu items (General.DATABASE_KEYMAP), built into bin/ by Data.targets.
-- The code copies it to bin/<user id>/KeyMap.db on first login (020 KeyMapController,
-- 005 MenuDataAccess) and reads only that copy afterwards.
-- Readers: 020 FormMaster.vb, ActionMasterCollection.vb, FormKeyMapping.vb, FormColumnMapCollection.vb,
-- frmListShortCutKeys.vb; 005 MenuDataAccess.vb (MYMenuItem left join FormKeyMappings on ID=MenuId,
-- so only MYMenuItem and FormMaster carry a column named Id); frmMDI.KeyMapping.vb CallKeyMappedFunction.

-- Forms by class name (cmpForm looks them up by Me.GetType().Name, the MDI by Me.Name).
CREATE TABLE FormMaster (Id INTEGER, Name VARCHAR(50), Description VARCHAR(100));
INSERT INTO FormMaster VALUES (1, 'frmMDI', 'Main Window');
INSERT INTO FormMaster VALUES (2, 'frmListOrders', 'Order Book');
INSERT INTO FormMaster VALUES (3, 'frmListTrades', 'Trade Book');
INSERT INTO FormMaster VALUES (4, 'frmListNetPosition', 'Net Position');
INSERT INTO FormMaster VALUES (1101, 'frmListTopGainers', 'Top Gainers');
INSERT INTO FormMaster VALUES (1102, 'frmListTopLosers', 'Top Losers');
INSERT INTO FormMaster VALUES (1103, 'frmListMostActiveByValue', 'Most Active By Value');
INSERT INTO FormMaster VALUES (1104, 'frmListMostActiveByVolume', 'Most Active By Volume');

-- FunctionName is invoked by reflection on frmMDI; "(Nothing)" passes one Nothing argument, the
-- KeyEventArgs these methods take and do not need ("()" passes none: MDIbase FuncInfo.ParameterNames).
CREATE TABLE ActionMaster (ActionId INTEGER, Name VARCHAR(50), FunctionName VARCHAR(200));
INSERT INTO ActionMaster VALUES (1, 'Buy Order', 'CMBuyOrder(Nothing)');
INSERT INTO ActionMaster VALUES (2, 'Sell Order', 'CMSellOrder(Nothing)');
INSERT INTO ActionMaster VALUES (3, 'Order Book', 'OpenOrderList(Nothing)');
INSERT INTO ActionMaster VALUES (4, 'Market Depth', 'ShowMarketByPrice(Nothing)');
INSERT INTO ActionMaster VALUES (5, 'Net Position', 'OpenNetPosition(Nothing)');
INSERT INTO ActionMaster VALUES (6, 'Trade Book', 'OpenTradeBook(Nothing)');
INSERT INTO ActionMaster VALUES (7, 'My Margins', 'OpenRMS(Nothing)');

-- KeyData is the System.Windows.Forms.Keys value (F1 = 112 ... F10 = 121); only rows whose Show
-- is 'True' are loaded. MenuId names the MYMenuItem row whose menu shows the shortcut.
CREATE TABLE FormKeyMappings (
    FormID INTEGER, ActionCode INTEGER, KeyCode VARCHAR(50), KeyData INTEGER,
    Modifiable VARCHAR(5), MenuID INTEGER, Show VARCHAR(5));
INSERT INTO FormKeyMappings VALUES (1, 1, 'F1', 112, 'True', 11, 'True');
INSERT INTO FormKeyMappings VALUES (1, 2, 'F2', 113, 'True', 12, 'True');
INSERT INTO FormKeyMappings VALUES (1, 3, 'F3', 114, 'True', 44, 'True');
INSERT INTO FormKeyMappings VALUES (1, 4, 'F6', 117, 'True', 58, 'True');
INSERT INTO FormKeyMappings VALUES (1, 5, 'F8', 119, 'True', 46, 'True');
INSERT INTO FormKeyMappings VALUES (1, 6, 'F9', 120, 'True', 45, 'True');
INSERT INTO FormKeyMappings VALUES (1, 7, 'F10', 121, 'True', 43, 'True');

-- Menu items, with the menu ids frmtoolbar.vb gives its buttons (11 Buy, 12 Sell, 44 order book,
-- 58 market depth, 46 net position, 45 trade book, 43 margins). With DynamicMenu off (App.config)
-- only the shortcuts are used: MenuDataAccess.AssignShortCuts gives each designer menu item whose
-- text (without '&') equals Label the KeyData of its mapping. With DynamicMenu on, these rows are
-- the whole menu.
CREATE TABLE MYMenuItem (
    Id INTEGER, Label VARCHAR(50), ParentId INTEGER, Handler VARCHAR(200), DisplayOrder INTEGER,
    HideInMultiLegMW VARCHAR(5), ParameterIndexes VARCHAR(20));
INSERT INTO MYMenuItem VALUES (1, '&File', 0, '', 0, 'False', '');
INSERT INTO MYMenuItem VALUES (2, '&View', 0, '', 1, 'False', '');
INSERT INTO MYMenuItem VALUES (11, '&Buy', 1, 'frmMDI.CMBuyOrder()', 0, 'False', '0');
INSERT INTO MYMenuItem VALUES (12, '&Sell', 1, 'frmMDI.CMSellOrder()', 1, 'False', '0');
INSERT INTO MYMenuItem VALUES (44, 'My &Order Book', 2, 'frmMDI.OpenOrderList()', 0, 'False', '0');
INSERT INTO MYMenuItem VALUES (58, 'Market De&pth', 2, 'frmMDI.ShowMarketByPrice()', 1, 'False', '0');
INSERT INTO MYMenuItem VALUES (46, 'My &Net Position', 2, 'frmMDI.OpenNetPosition()', 2, 'False', '0');
INSERT INTO MYMenuItem VALUES (45, 'My &Trade Book', 2, 'frmMDI.OpenTradeBook()', 3, 'False', '0');
INSERT INTO MYMenuItem VALUES (43, '&My Margins', 2, 'frmMDI.OpenRMS()', 4, 'False', '0');

-- Common column names (020 KeyMapConstants) mapped to the list headers of each book; the
-- back-end stand-in's list replies use these header names (notes/data.md).
CREATE TABLE FormColumnMap (FormId INTEGER, Name VARCHAR(50), CommonColumnName VARCHAR(50), ActualColumnName VARCHAR(50));
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'TOKEN', 'Token');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'EXCHANGE', 'Exchange');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'MARKET', 'Segment');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'SEGMENT', 'Segment');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'KEY', 'Token');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'ID', 'Order No');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'ORDERNUMBER', 'Order No');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'TOTAL QUANTITY', 'Quantity');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'TOTAL PENDING QTY', 'Pending Qty');
INSERT INTO FormColumnMap VALUES (2, 'frmListOrders', 'TOTAL VALUE', 'Price');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'TOKEN', 'Token');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'EXCHANGE', 'Exchange');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'MARKET', 'Segment');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'SEGMENT', 'Segment');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'KEY', 'Token');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'ID', 'Trade No');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'TRADENUMBER', 'Trade No');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'ORDERNUMBER', 'Order No');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'TOTAL QUANTITY', 'Quantity');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'TOTAL VALUE', 'Price');
INSERT INTO FormColumnMap VALUES (3, 'frmListTrades', 'MARKETLOT', 'Market Lot');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'TOKEN', 'Select');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'EXCHANGE', 'Exch');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'MARKET', 'Mkt');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'KEY', 'Select');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'USERID', 'UserId');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'DELINTRA', 'Delv/Intra Day');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'BQTY', 'Buy Qty');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'BVAL', 'Buy Value');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'SQTY', 'Sell Qty');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'SVAL', 'Sell Value');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'BFQTY', 'BF Qty');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'BFVAL', 'BF Value');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'BFAVPR', 'BF Avg Price');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'CFQTY', 'C/F Qty');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'CFVAL', 'C/F Val');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'CFAVPR', 'C/F Av Pr');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'CMP', 'CMP');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'M2M', 'M2M');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'P/L', 'P/L');
INSERT INTO FormColumnMap VALUES (4, 'frmListNetPosition', 'M2M+PL', 'M2M+PL');
-- The market statistics lists (the stand-in's list headers): Create MW reads the scrips back by these.
INSERT INTO FormColumnMap VALUES (1101, 'frmListTopGainers', 'EXCHANGE', 'Exchange');
INSERT INTO FormColumnMap VALUES (1101, 'frmListTopGainers', 'MARKET', 'Segment');
INSERT INTO FormColumnMap VALUES (1101, 'frmListTopGainers', 'TOKEN', 'Token');
INSERT INTO FormColumnMap VALUES (1102, 'frmListTopLosers', 'EXCHANGE', 'Exchange');
INSERT INTO FormColumnMap VALUES (1102, 'frmListTopLosers', 'MARKET', 'Segment');
INSERT INTO FormColumnMap VALUES (1102, 'frmListTopLosers', 'TOKEN', 'Token');
INSERT INTO FormColumnMap VALUES (1103, 'frmListMostActiveByValue', 'EXCHANGE', 'Exchange');
INSERT INTO FormColumnMap VALUES (1103, 'frmListMostActiveByValue', 'MARKET', 'Segment');
INSERT INTO FormColumnMap VALUES (1103, 'frmListMostActiveByValue', 'TOKEN', 'Token');
INSERT INTO FormColumnMap VALUES (1104, 'frmListMostActiveByVolume', 'EXCHANGE', 'Exchange');
INSERT INTO FormColumnMap VALUES (1104, 'frmListMostActiveByVolume', 'MARKET', 'Segment');
INSERT INTO FormColumnMap VALUES (1104, 'frmListMostActiveByVolume', 'TOKEN', 'Token');
