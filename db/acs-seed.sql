-- Seed rows for a first start of the control database.
-- Login: city Bogotá, branch Sede Principal, user admin, password admin.
SET NAMES utf8mb4;

INSERT INTO TMTN_CITIES (CIT_ID, CIT_NAME, CIT_ENABLED, CIT_DELETED) VALUES
  (1, 'Bogotá', 'Y', 'N'), (2, 'Medellín', 'Y', 'N');
INSERT INTO TMTN_BRANCHES (BRC_ID, BRC_NAME, BRC_DESCRIPTION, BRC_CITY_ID, BRC_ENABLED, BRC_DELETED) VALUES
  (1, 'Sede Principal', 'Oficina central', 1, 'Y', 'N'),
  (2, 'Sede Norte', 'Bodega norte', 1, 'Y', 'N'),
  (3, 'Sede Medellín', 'Planta Medellín', 2, 'Y', 'N');

-- Security: the administrator (password "admin" as SecurityContext.SHA1Encode stores it), its group with
-- every resource, and its branches. RSC_NAME is the class name of the screen it opens.
INSERT INTO TSEC_USERS (USR_ID, USR_NAME, USR_PASSWORD, USR_DESCRIPTION, USR_CREATED_BY, USR_CREATED_ON, USR_MODIFIED_BY, USR_MODIFIED_ON, USR_VERSION, USR_DELETED) VALUES
  (1, 'admin', 'sha1:d033e22ae348aeb5660fc2140aec35850c4da997', 'Administrador', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TSEC_GROUPS (GRP_ID, GRP_NAME, GRP_DESCRIPTION, GRP_ADMIN, GRP_CREATED_BY, GRP_CREATED_ON, GRP_MODIFIED_BY, GRP_MODIFIED_ON, GRP_VERSION, GRP_DELETED) VALUES
  (1, 'Administrator', 'Administradores del sistema', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TSEC_GROUP_MEMBERS (GRM_ID, GRM_GROUP_ID, GRM_MEMBER_ID, GRM_CREATED_BY, GRM_CREATED_ON, GRM_MODIFIED_BY, GRM_MODIFIED_ON, GRM_VERSION, GRM_DELETED) VALUES
  (1, 1, 1, 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TSEC_RESOURCES (RSC_ID, RSC_NAME, RSC_DESCRIPTION, RSC_CREATED_BY, RSC_CREATED_ON, RSC_MODIFIED_BY, RSC_MODIFIED_ON, RSC_VERSION, RSC_DELETED) VALUES
  (1, 'SecurityFormAdvanced', 'Seguridad', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'QueryMenuItemsForm', 'Menú', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 'QuerySyncFlowForm', 'Sincronización', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (4, 'QueryVisitsForm', 'Visitas', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (5, 'QueryVehiclesForm', 'Vehículos', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (6, 'QueryVehicleRecordsForm', 'Registros de vehículos', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (7, 'QueryRecordsInstallationVehicleForm', 'Vehículos en instalación', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (8, 'QueryRecordsForm', 'Registros', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (9, 'QueryRecordsForm_Mod', 'Histórico de registros', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (10, 'QueryRecordsForm_Reports', 'Reporte de registros', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (11, 'QueryRecordsInstallationPersonalForm', 'Personal en instalación', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (12, 'CreateEditEmployeesDialog', 'Empleados', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (13, 'InterfaceItemsIBMDI', 'Importación de empleados', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (14, 'ResourcesRecordsViewSearch', 'Buscar registros de todas las sedes', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TSEC_GROUP_RESOURCES (GRR_ID, GRR_GROUP_ID, GRR_RESOURCE_ID, GRR_CREATED_BY, GRR_CREATED_ON, GRR_MODIFIED_BY, GRR_MODIFIED_ON, GRR_VERSION, GRR_DELETED)
  SELECT RSC_ID, 1, RSC_ID, 'admin', NOW(), 'admin', NOW(), 1, 'N' FROM TSEC_RESOURCES;
INSERT INTO TMTN_BRANCH_MEMBERS (BRM_ID, BRM_BRANCH_ID, BRM_MEMBER_ID, BRM_CREATED_BY, BRM_CREATED_ON, BRM_MODIFIED_BY, BRM_MODIFIED_ON, BRM_VERSION, BRM_DELETED)
  SELECT BRC_ID, BRC_ID, 1, 'admin', NOW(), 'admin', NOW(), 1, 'N' FROM TMTN_BRANCHES;

-- Menu: MainFrm builds it by TMTN_MENUITEM_TYPES.MIT_NAME and opens MIT_OBJECT_NAME (a form class) for 'WF'
-- items; a top-level entry shows only when one of its items is granted.
INSERT INTO TMTN_MENUITEM_TYPES (MIT_ID, MIT_NAME, MIT_DESCRIPTION, MIT_CREATED_BY, MIT_CREATED_ON, MIT_MODIFIED_BY, MIT_MODIFIED_ON, MIT_VERSION, MIT_DELETED) VALUES
  (1, 'ToolStripMenuItem', 'Opción de menú', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'ToolStripSeparator', 'Separador', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_MENU_ITEMS (MIT_ID, MIT_NAME, MIT_OBJECT_NAME, MIT_OBJECT_TYPE, MIT_RESOURCE_ID, MIT_ROOT_ID, MIT_TYPE_ID, MIT_SEQUENCE, MIT_INSTANCES, MIT_SHOWDIALOG, MIT_CREATED_BY, MIT_CREATED_ON, MIT_MODIFIED_BY, MIT_MODIFIED_ON, MIT_VERSION, MIT_DELETED) VALUES
  (1, 'Seguridad', NULL, NULL, NULL, NULL, 1, 100, NULL, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (11, 'Usuarios y grupos', 'SecurityFormAdvanced', 'WF', 1, 1, 1, 101, 1, 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (12, 'Menú', 'QueryMenuItemsForm', 'WF', 2, 1, 1, 102, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (13, 'Sincronización', 'QuerySyncFlowForm', 'WF', 3, 1, 1, 103, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'Visitas', NULL, NULL, NULL, NULL, 1, 200, NULL, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (21, 'Visitas', 'QueryVisitsForm', 'WF', 4, 2, 1, 201, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 'Vehículos', NULL, NULL, NULL, NULL, 1, 300, NULL, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (31, 'Vehículos', 'QueryVehiclesForm', 'WF', 5, 3, 1, 301, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (32, 'Registros de vehículos', 'QueryVehicleRecordsForm', 'WF', 6, 3, 1, 302, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (33, 'Vehículos en instalación', 'QueryRecordsInstallationVehicleForm', 'WF', 7, 3, 1, 303, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (4, 'Registros', NULL, NULL, NULL, NULL, 1, 400, NULL, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (41, 'Registros', 'QueryRecordsForm', 'WF', 8, 4, 1, 401, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (42, 'Histórico de registros', 'QueryRecordsForm_Mod', 'WF', 9, 4, 1, 402, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (43, 'Reporte de registros', 'QueryRecordsForm_Reports', 'WF', 10, 4, 1, 403, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (44, 'Personal en instalación', 'QueryRecordsInstallationPersonalForm', 'WF', 11, 4, 1, 404, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (5, 'Empleados', NULL, NULL, NULL, NULL, 1, 500, NULL, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (51, 'Empleados', 'CreateEditEmployeesDialog', 'WF', 12, 5, 1, 501, 1, 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (52, 'Importar empleados', 'InterfaceItemsIBMDI', 'WF', 13, 5, 1, 502, 1, 'N', 'admin', NOW(), 'admin', NOW(), 1, 'N');

-- The login's version gate: one enabled "UI" row for version "1", the version the login sends.
INSERT INTO TMTN_VERSION_CONTROL (VCT_ID, VCT_TYPE, VCT_APP_VERSION, VCT_ENABLED, VCT_REPOSITORY_URL, VCT_CREATED_BY, VCT_CREATED_ON, VCT_MODIFIED_BY, VCT_MODIFIED_ON, VCT_VERSION, VCT_DELETED) VALUES
  (1, 'UI', '1', 'Y', 'http://127.0.0.1/acs/', 'admin', NOW(), 'admin', NOW(), 1, 'N');

-- Catalogs the screens list.
INSERT INTO TMTN_GENDERS (GEN_ID, GEN_NAME, GEN_DELETED) VALUES (1, 'Femenino', 'N'), (2, 'Masculino', 'N');
INSERT INTO TMTN_UID_TYPES (UIT_ID, UIT_CODE, UIT_NAME, UIT_DESCRIPTION, UIT_CREATED_BY, UIT_CREATED_ON, UIT_MODIFIED_BY, UIT_MODIFIED_ON, UIT_VERSION, UIT_DELETED) VALUES
  (1, 'CC', 'Cédula de ciudadanía', NULL, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'CE', 'Cédula de extranjería', NULL, 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_VEHICLE_TYPES (VHT_ID, VHT_CODE, VHT_NAME, VHT_CREATED_BY, VHT_CREATED_ON, VHT_MODIFIED_BY, VHT_MODIFIED_ON, VHT_VERSION, VHT_DELETED) VALUES
  (1, 'AUT', 'Automóvil', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'CAM', 'Camión', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 'MOT', 'Motocicleta', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (4, 'BIC', 'Bicicleta', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_VEHICLE_BRANDS (VHB_ID, VHB_CODE, VHB_NAME, VHB_CREATED_BY, VHB_CREATED_ON, VHB_MODIFIED_BY, VHB_MODIFIED_ON, VHB_VERSION, VHB_DELETED) VALUES
  (1, 'CHE', 'Chevrolet', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'REN', 'Renault', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 'HIN', 'Hino', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_VEHICLE_MODELS (VHM_ID, VHM_CODE, VHM_NAME, VHM_BRAND_ID, VHM_CREATED_BY, VHM_CREATED_ON, VHM_MODIFIED_BY, VHM_MODIFIED_ON, VHM_VERSION, VHM_DELETED) VALUES
  (1, 'SPA', 'Spark', 1, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'LOG', 'Logan', 2, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 'DUT', 'Dutro', 3, 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TREC_VEHICLE_RECORD_TYPES (VRT_ID, VRT_CODE, VRT_NAME, VRT_DELETED) VALUES (1, 'CAR', 'Cargue', 'N'), (2, 'DES', 'Descargue', 'N');
INSERT INTO TMTN_INCIDENT_TYPES (TIT_ID, TIT_NAME, TIT_DESCRIPTION, TIT_ENABLED, TIT_SEQUENCE, TIT_CREATED_BY, TIT_CREATED_ON, TIT_MODIFIED_BY, TIT_MODIFIED_ON, TIT_VERSION, TIT_DELETED) VALUES
  (1, 'Salida manual', 'Salida registrada en portería', 'Y', 1, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'Olvido de marcación', 'La persona no marcó la salida', 'Y', 2, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 'Falla del lector', 'El lector no registró la salida', 'Y', 3, 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_ORGANIZATIONS (ORG_ID, ORG_CODE, ORG_NAME, ORG_CITY_ID, ORG_CREATED_BY, ORG_CREATED_ON, ORG_MODIFIED_BY, ORG_MODIFIED_ON, ORG_VERSION, ORG_DELETED) VALUES
  (1, 'PRV', 'Proveedores Andinos', 1, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'CON', 'Contratistas del Norte', 1, 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_CARRIERS (CRR_ID, CRR_NAME) VALUES (1, 'Transportes La Sabana'), (2, 'Envíos Rápidos');
INSERT INTO TMTN_CUSTOMERS (CST_ID, CST_NAME) VALUES (1, 'Distribuidora Central'), (2, 'Almacenes del Valle');
INSERT INTO TMTN_DEPARTMENTS (DEP_ID, DEP_NAME, DEP_DELETED) VALUES (1, 'Administración', 'N'), (2, 'Operaciones', 'N'), (3, 'Seguridad', 'N');
INSERT INTO TMTN_ROLES (ROL_ID, ROL_NAME, ROL_DELETED) VALUES (1, 'Gerente', 'N'), (2, 'Analista', 'N'), (3, 'Vigilante', 'N');
INSERT INTO TMTN_EMPLOYEE_GROUPS (EGP_ID, EGP_CODE, EGP_NAME, EGP_ENABLED, EGP_CREATED_BY, EGP_CREATED_ON, EGP_MODIFIED_BY, EGP_MODIFIED_ON, EGP_VERSION, EGP_DELETED) VALUES
  (1, 'ADM', 'Administrativo', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'OPE', 'Operativo', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N');

-- A few persons, employees, vehicles, visits and records (two persons and one vehicle still inside).
INSERT INTO TMTN_PERSONS (PER_ID, PER_UID_TYPE_ID, PER_UID, PER_FIRST_NAME, PER_LAST_NAME, PER_NAME, PER_GENDER_ID, PER_CITY_ID, PER_ADDRESS, PER_PHONE, PER_ENABLED, PER_CREATED_BY, PER_CREATED_ON, PER_MODIFIED_BY, PER_MODIFIED_ON, PER_VERSION, PER_DELETED) VALUES
  (1, 1, '52100200', 'Laura', 'Gómez', 'Laura Gómez', 1, 1, 'Calle 10 # 5-20', '3001112233', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 1, '79300400', 'Carlos', 'Pérez', 'Carlos Pérez', 2, 1, 'Carrera 7 # 45-10', '3004445566', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (3, 1, '1020304050', 'Ana', 'Torres', 'Ana Torres', 1, 1, 'Avenida 68 # 12-30', '3107778899', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (4, 1, '80500600', 'Jorge', 'Ramírez', 'Jorge Ramírez', 2, 2, 'Calle 50 # 40-15', '3152223344', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_EMPLOYEES (EMP_ID, EMP_PERSON_ID, EMP_BRANCH_ID, EMP_DEPARTMENT_ID, EMP_GROUP_ID, EMP_ROLE_ID, EMP_REPORT_TO, EMP_EMAIL, EMP_PHONE, EMP_BIRTH_DATE, EMP_SALARY, EMP_HIRE_DATE, EMP_ENABLED, EMP_CREATED_BY, EMP_CREATED_ON, EMP_MODIFIED_BY, EMP_MODIFIED_ON, EMP_VERSION, EMP_DELETED) VALUES
  (1, 1, 1, 1, 1, 1, NULL, 'laura.gomez@example.com', '6011001', '1985-04-12', 6500000, '2015-02-01', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 2, 1, 3, 2, 3, 1, 'carlos.perez@example.com', '6011002', '1990-09-30', 2100000, '2019-07-15', 'Y', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TMTN_VEHICLES (VHC_ID, VHC_CODE, VHC_NAME, VHC_VEHICLE_TYPE_ID, VHC_VEHICLE_BRAND_ID, VHC_VEHICLE_MODEL_ID, VHC_YEAR, VHC_NOTES, VHC_CREATED_BY, VHC_CREATED_ON, VHC_MODIFIED_BY, VHC_MODIFIED_ON, VHC_VERSION, VHC_DELETED) VALUES
  (1, 'ABC123', 'ABC123', 1, 1, 1, '2018', 'Gris', 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 'XYZ789', 'XYZ789', 2, 3, 3, '2020', 'Furgón blanco', 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TREC_VISITS (VST_ID, VST_BRANCH_ID, VST_PERSON_ID, VST_ORGANIZATION_ID, VST_EMPLOYEE_ID, VST_REASON, VST_EFFECTIVE_DATE, VST_NOTES, VST_VEHICLE_ID, VST_CREATED_BY, VST_CREATED_ON, VST_MODIFIED_BY, VST_MODIFIED_ON, VST_VERSION, VST_DELETED) VALUES
  (1, 1, 3, 1, 1, 'Reunión de proveedores', CURDATE() + INTERVAL 7 DAY + INTERVAL 18 HOUR, 'Sala 2', NULL, 'admin', NOW(), 'admin', NOW(), 1, 'N'),
  (2, 1, 4, 2, 2, 'Entrega de mercancía', CURDATE() + INTERVAL 1 DAY + INTERVAL 18 HOUR, NULL, 2, 'admin', NOW(), 'admin', NOW(), 1, 'N');
INSERT INTO TREC_RECORDS (REC_ID, REC_BRANCH_ID, REC_PERSON_ID, REC_DATE, REC_CHECK_IN, REC_CHECK_OUT, REC_INCIDENCE_TYPE_ID, REC_VEHICLE_ID, REC_VISIT_ID) VALUES
  (1, 1, 1, CURDATE() - INTERVAL 1 DAY + INTERVAL 475 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 475 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 1025 MINUTE, NULL, NULL, NULL),
  (2, 1, 4, CURDATE() - INTERVAL 1 DAY + INTERVAL 600 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 600 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 660 MINUTE, NULL, 2, 2),
  (3, 2, 2, CURDATE() - INTERVAL 1 DAY + INTERVAL 420 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 420 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 900 MINUTE, NULL, NULL, NULL),
  (4, 1, 1, CURDATE() + INTERVAL 470 MINUTE, CURDATE() + INTERVAL 470 MINUTE, NULL, NULL, NULL, NULL),
  (5, 1, 2, CURDATE() + INTERVAL 485 MINUTE, CURDATE() + INTERVAL 485 MINUTE, NULL, NULL, NULL, NULL),
  (6, 1, 3, CURDATE() + INTERVAL 570 MINUTE, CURDATE() + INTERVAL 570 MINUTE, NULL, NULL, NULL, 1);
INSERT INTO TREC_VEHICLE_RECORDS (VRC_ID, VRC_BRANCH_ID, VRC_RECORD_TYPE_ID, VRC_PERSON_ID, VRC_CITY_ID, VRC_CARRIER_ID, VRC_VEHICLE_ID, VRC_CUSTOMER_ID, VRC_DATE, VRC_CHECK_IN, VRC_CHECK_OUT, VRC_SEAL, VRC_NOTES, VRC_CREATED_BY, VRC_CREATED_ON, VRC_MODIFIED_BY, VRC_MODIFIED_ON, VRC_DELETED) VALUES
  (1, 1, 2, 4, 2, 1, 2, 1, CURDATE() - INTERVAL 1 DAY, CURDATE() - INTERVAL 1 DAY + INTERVAL 600 MINUTE, CURDATE() - INTERVAL 1 DAY + INTERVAL 660 MINUTE, 'S-0001', 'Descargue de cajas', 'admin', NOW(), 'admin', NOW(), 'N'),
  (2, 1, 1, 4, 1, 2, 2, 2, CURDATE(), CURDATE() + INTERVAL 540 MINUTE, NULL, 'S-0002', 'Cargue de pedido', 'admin', NOW(), 'admin', NOW(), 'N');
