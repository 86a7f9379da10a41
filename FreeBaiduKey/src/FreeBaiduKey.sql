create table keywords (id integer primary key autoincrement, keys text, parentkeys text, monthrank text, dayrank text, baidunum text, adddate text);
create table kwlist (id integer primary key autoincrement, kws text, setting integer);
create table kws (id integer primary key autoincrement, txt text, subtxt text, stat integer);
