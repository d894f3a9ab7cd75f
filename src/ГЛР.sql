CREATE TABLE Вход (КодСубъектаРФ TEXT, КодЛесничества TEXT);
CREATE TABLE Данные (Форма TEXT, КодСубъектаРФ TEXT, КодЛесничества TEXT, Строка TEXT, Значение REAL);
