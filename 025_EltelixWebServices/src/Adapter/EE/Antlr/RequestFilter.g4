// Grammar of the ?filter= query text, written from the rules of RequestFilterParser and RequestFilterLexer.
// Example: (address.address_type_id eq 3,7)(person.date_changed gt "2014-01-01T00:00:00")
grammar RequestFilter;

filters : ('(' filter ')')+ ;

filter : IDENTIFIER OPERATOR filterValue ;

filterValue : filterValueInt | filterValueString ;

filterValueInt : ID (',' ID)* ;

filterValueString : STRING (',' STRING)* ;

T__2 : ')' ;
T__1 : ',' ;
T__0 : '(' ;
OPERATOR : 'eq' | 'gt' ;
ID : DIGIT+ ;
IDENTIFIER : [a-zA-Z_] [a-zA-Z_.0-9]* ;
STRING : '"' (~'"')* '"' ;
fragment DIGIT : [0-9] ;
WS : ' ' -> skip ;
