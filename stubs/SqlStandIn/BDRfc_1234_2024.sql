-- Base de facturas de ejemplo (licencia 1234, año 2024) para el stand-in de SQL Server.
CREATE TABLE RfcFacturas (
    RfcFacturas_FolioNota VARCHAR(10) NOT NULL,
    RfcFacturas_Factura VARCHAR(10) NOT NULL,
    RfcFacturas_Fecha VARCHAR(19) NOT NULL,
    RfcFacturas_StatusFac VARCHAR(1) NOT NULL
);
INSERT INTO RfcFacturas VALUES ('000101', 'A100', '2024-03-15T12:30:00', '1');
INSERT INTO RfcFacturas VALUES ('000102', 'A101', '2024-03-15T13:00:00', '1');
INSERT INTO RfcFacturas VALUES ('000103', 'A102', '2024-03-15T14:00:00', '0');
INSERT INTO RfcFacturas VALUES ('0', 'A103', '2024-03-15T15:00:00', '1');
INSERT INTO RfcFacturas VALUES ('777777', 'A104', '2024-03-15T16:00:00', '1');
INSERT INTO RfcFacturas VALUES ('000104', 'A105', '2024-03-20T10:00:00', '1');
INSERT INTO RfcFacturas VALUES ('000201', 'A106', '2024-03-16T12:00:00', '1');
INSERT INTO RfcFacturas VALUES ('000099', 'A107', '2024-03-14T23:59:00', '1');
