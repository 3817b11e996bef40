insert into branches values (1,'Head Office'),(2,'North'),(12,'Port');
insert into glaccts values (1,'1100','Cash',0),(1,'2100','Sales',null),(1,'3100','Bank',0),(1,'4100','Closed',1),
  (2,'1000','North Float',0),(2,'1100','Cash',0),(12,'1100','Cash',0);
insert into gltran values (1,'JV','1','2026-10-15','1100','2100',100,0,100,1,'capital in','R1',null,0);
insert into gltran values (1,'JV','2','2026-11-03','1100','2100',250.75,0,250.75,1,'cash sale','R2',null,0);
insert into gltran values (1,'JV','2','2026-11-03','2100','1100',0,250.75,250.75,-1,'cash sale','R2',null,0);
insert into gltran values (1,'JV','3','2026-11-04','1100','2100',5000,0,5000,1,'cancelled','R3',null,1);
insert into gltran values (2,'JV','7','2026-11-05','1100','2100',0,30,30,-1,'north payout','R7',null,0);
insert into gltran values (12,'JV','8','2026-11-06','1100','2100',1000,0,1000,1,'port sale','R8',null,0);
insert into gltranlink values (1,'TR','9','2026-11-10','1100','3100',12.5,12.5,'from bank','to cash','R9',null,0);
