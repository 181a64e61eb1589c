CREATE TABLE EMPTAB (
    empid VARCHAR(20),
    name VARCHAR(50),
    salary FLOAT,
    desig VARCHAR(50),
    deptid VARCHAR(10),
    doj VARCHAR(30),
    dob VARCHAR(30)
);
CREATE TABLE DEPTTAB (
    deptid VARCHAR(10),
    name VARCHAR(50)
);
INSERT INTO DEPTTAB (deptid, name) VALUES ('D01', 'Accounts');
INSERT INTO DEPTTAB (deptid, name) VALUES ('D02', 'Sales');
INSERT INTO DEPTTAB (deptid, name) VALUES ('D03', 'Purchase');
INSERT INTO DEPTTAB (deptid, name) VALUES ('D04', 'Stores');
INSERT INTO DEPTTAB (deptid, name) VALUES ('D05', 'Personnel');
INSERT INTO DEPTTAB (deptid, name) VALUES ('D06', 'Production');
INSERT INTO DEPTTAB (deptid, name) VALUES ('D07', 'Maintenance');
